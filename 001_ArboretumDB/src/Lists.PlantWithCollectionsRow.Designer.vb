Option Strict Off
Option Explicit On

Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_PlantWithCollectionsRow
        Inherits Global.System.Data.DataRow
        
        Private tablev_List_PlantWithCollections As v_List_PlantWithCollectionsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_CommonName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.pl_CommonNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_CommonName' in table 'v_List_PlantWithCollections' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.pl_CommonNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantStatusID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.pl_PlantStatusIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantStatusID' in table 'v_List_PlantWithCollections' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.pl_PlantStatusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Picture() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.pl_PictureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Picture' in table 'v_List_PlantWithCollections' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.pl_PictureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_SourceCost() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.pl_SourceCostColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_SourceCost' in table 'v_List_PlantWithCollections' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.pl_SourceCostColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_OldName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.pl_OldNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_OldName' in table 'v_List_PlantWithCollections' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.pl_OldNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_PlantID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_PlantIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_PlantID' in table 'v_List_PlantWithCollections' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_PlantIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Date() As Date
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_DateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Date' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_DateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property dead() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.deadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dead' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.deadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property label() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'label' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ac_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.ac_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ac_Name' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.ac_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property co_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.co_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'co_Name' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.co_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_LifeExpectancy() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_LifeExpectancyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_LifeExpectancy' in table 'v_List_PlantWithCollections' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_LifeExpectancyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_AgeClassID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_AgeClassIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_AgeClassID' in table 'v_List_PlantWithCollections' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_AgeClassIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_ConditionID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_ConditionIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_ConditionID' in table 'v_List_PlantWithCollections' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_ConditionIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property tf_Description() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.tf_DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tf_Description' in table 'v_List_PlantWithCollections' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.tf_DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Height() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_HeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Height' in table 'v_List_PlantWithCollections' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_HeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Girth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_GirthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Girth' in table 'v_List_PlantWithCollections' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_GirthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_HasRequiredWork() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_HasRequiredWorkColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_HasRequiredWork' in table 'v_List_PlantWithCollections'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_HasRequiredWorkColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property RW() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.RWColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RW' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.RWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Category() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_CategoryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Category' in table 'v_List_PlantWithCollections' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_CategoryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Diameter() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_DiameterColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Diameter' in table 'v_List_PlantWithCollections' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_DiameterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MultiStemmed() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.MultiStemmedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MultiStemmed' in table 'v_List_PlantWithCollections' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.MultiStemmedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_HeightOfCrownClearance() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_HeightOfCrownClearanceColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_HeightOfCrownClearance' in table 'v_List_PlantWithCollec"& _ 
                            "tions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_HeightOfCrownClearanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadNorth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadNorthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadNorth' in table 'v_List_PlantWithCollections'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadNorthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadEast() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadEastColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadEast' in table 'v_List_PlantWithCollections' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadEastColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadSouth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadSouthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadSouth' in table 'v_List_PlantWithCollections' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadSouthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadWest() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadWestColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadWest' in table 'v_List_PlantWithCollections' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_CrownSpreadWestColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Notes() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_NotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Notes' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_NotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_ID' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property co_DisplayOrder() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.co_DisplayOrderColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'co_DisplayOrder' in table 'v_List_PlantWithCollections' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.co_DisplayOrderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ac_DisplayOrder() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.ac_DisplayOrderColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ac_DisplayOrder' in table 'v_List_PlantWithCollections' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.ac_DisplayOrderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property tf_DisplayOrder() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.tf_DisplayOrderColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tf_DisplayOrder' in table 'v_List_PlantWithCollections' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.tf_DisplayOrderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property InspectionType() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.InspectionTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InspectionType' in table 'v_List_PlantWithCollections' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.InspectionTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property RiskAcceptability() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.RiskAcceptabilityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RiskAcceptability' in table 'v_List_PlantWithCollections' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.RiskAcceptabilityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Zoning() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.ZoningColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Zoning' in table 'v_List_PlantWithCollections' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.ZoningColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_LastRiskInspection() As Date
            Get
                Try 
                    Return CType(Me(Me.tablev_List_PlantWithCollections.in_LastRiskInspectionColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_LastRiskInspection' in table 'v_List_PlantWithCollections'"& _ 
                            " is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_PlantWithCollections.in_LastRiskInspectionColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
