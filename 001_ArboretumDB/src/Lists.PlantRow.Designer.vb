Option Strict Off
Option Explicit On

Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_PlantRow
        Inherits Global.System.Data.DataRow
        
        Private tablev_List_Plant As v_List_PlantDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pc_CollectionID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pc_CollectionIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pc_CollectionID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pc_CollectionIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BotanicalName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.BotanicalNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BotanicalName' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.BotanicalNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Plant_Ref() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.Plant_RefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Plant_Ref' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.Plant_RefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Plant_Ref_Sorted() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.Plant_Ref_SortedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Plant_Ref_Sorted' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.Plant_Ref_SortedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ge_GenusName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.ge_GenusNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ge_GenusName' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.ge_GenusNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property fa_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.fa_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fa_Name' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.fa_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ge_FamilyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.ge_FamilyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ge_FamilyID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.ge_FamilyIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property fa_Classification() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.fa_ClassificationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fa_Classification' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.fa_ClassificationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pi_picture() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pi_pictureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pi_picture' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pi_pictureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pi_caption() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pi_captionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pi_caption' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pi_captionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property PicCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.PicCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PicCount' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.PicCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_ID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_BlockID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_BlockIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_BlockID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_BlockIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantCode() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_PlantCodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantCode' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_PlantCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantSubCode() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_PlantSubCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantSubCode' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_PlantSubCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Species() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_SpeciesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Species' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_SpeciesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_SubSpecies() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_SubSpeciesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_SubSpecies' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_SubSpeciesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Cultivar() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_CultivarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Cultivar' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_CultivarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_CountryOfOrigin() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_CountryOfOriginColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_CountryOfOrigin' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_CountryOfOriginColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_GPS() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_GPSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_GPS' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_GPSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_GenusID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_GenusIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_GenusID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_GenusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_AccessionRef() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_AccessionRefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_AccessionRef' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_AccessionRefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Authority() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_AuthorityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Authority' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_AuthorityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_SourceRef() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_SourceRefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_SourceRef' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_SourceRefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_BGIAccessionNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_BGIAccessionNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_BGIAccessionNumber' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_BGIAccessionNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_CommonName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_CommonNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_CommonName' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_CommonNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantStatusID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_PlantStatusIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantStatusID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_PlantStatusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_WhereCollected() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_WhereCollectedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_WhereCollected' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_WhereCollectedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_AltitudeFound() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.pl_AltitudeFoundColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_AltitudeFound' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.pl_AltitudeFoundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Date() As Date
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.in_DateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Date' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.in_DateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property dead() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.deadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dead' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.deadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property label() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'label' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.labelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ac_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.ac_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ac_Name' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.ac_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property co_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.co_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'co_Name' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.co_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_LifeExpectancy() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.in_LifeExpectancyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_LifeExpectancy' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.in_LifeExpectancyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_AgeClassID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.in_AgeClassIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_AgeClassID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.in_AgeClassIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_ConditionID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_Plant.in_ConditionIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_ConditionID' in table 'v_List_Plant' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_Plant.in_ConditionIDColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
