' Exposes each column of one row of the v_List_InspectionWithCollectionsLatestOnly table as a
' typed read-write property on the row class nested inside the Lists data set. Every accessor uses
' the single stored table reference to find its DataColumn object, then reads or writes the row's
' Object indexer with that column. Reads convert the stored Object to the property's type. Any
' InvalidCastException, such as the one raised for a DBNull value, becomes a StrongTypingException
' that names the column. Writes hand the value to the indexer, which applies the column's own
' rules. The properties share only that table reference and the row's stored values, so they can
' be called in any order.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.Common
Imports System


Partial Public Class Lists
    Inherits Global.System.Data.DataSet

    Partial Public Class v_List_InspectionWithCollectionsLatestOnlyRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Every getter and setter below dereferences this table to get its column key, so it must
        ''' be set before any property is touched; otherwise a NullReferenceException is raised
        ''' before any column is read. Keying the indexer by DataColumn object skips the name lookup
        ''' that the string indexer performs. Each column must belong to this row's own table, or
        ''' the DataRow indexer rejects it with ArgumentException.
        ''' </summary>
        Private tablev_List_InspectionWithCollectionsLatestOnly As v_List_InspectionWithCollectionsLatestOnlyDataTable

        ''' <summary>
        ''' Text column read as String. A row whose bl_Code is DBNull makes this getter throw, so
        ''' callers that may meet missing values should test the row's IsNull method on
        ''' bl_CodeColumn before reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bl_Code() As String
            Get
                ' Only InvalidCastException is caught. A NullReferenceException from an unset
                ' table reference, or any other error from the indexer, passes through unwrapped.
                Try 
                    ' CType on the indexer's Object uses Visual Basic runtime conversion: a stored
                    ' String comes back as it is, while DBNull.Value cannot become a String and
                    ' raises InvalidCastException.
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.bl_CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The InvalidCastException is kept as InnerException, and the message names
                    ' both the column and the table so a log shows which field was empty; the two
                    ' literals joined by & form one message text.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bl_Code' in table 'v_List_InspectionWithCollectionsLatestOnly' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                ' The value goes straight to the row indexer. The DataRow then checks it against
                ' the column's type, read-only flag and constraints, and an Unchanged row becomes
                ' Modified.
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.bl_CodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same read path as bl_Code, on bl_NameColumn. A stored empty string comes back as an
        ''' empty string; only DBNull leads to the exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property bl_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.bl_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bl_Name' in table 'v_List_InspectionWithCollectionsLatestOnly' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.bl_NameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' When this getter fails, the caller receives StrongTypingException rather than
        ''' InvalidCastException, so a Catch written only for InvalidCastException around the
        ''' property never runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property fa_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.fa_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fa_Name' in table 'v_List_InspectionWithCollectionsLatestOnly' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.fa_NameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads ge_GenusNameColumn as String; a missing value throws instead of returning Nothing
        ''' or an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ge_GenusName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ge_GenusNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The table name is split mid-word across the two literals: "...LatestOnl" &
                    ' "y' is DBNull." rejoins to "...LatestOnly' is DBNull.", so both pieces must
                    ' change together if the message is edited.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ge_GenusName' in table 'v_List_InspectionWithCollectionsLatestOnl"& _ 
                            "y' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ge_GenusNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads pl_SpeciesColumn. The getter checks this column only, so the other name parts on
        ''' the row are not validated here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Species() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_SpeciesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Species' in table 'v_List_InspectionWithCollectionsLatestOnly"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_SpeciesColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull here throws even when pl_Species holds text, because each getter examines only
        ''' its own column; building a name from several parts needs a null check for each part.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_SubSpecies() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_SubSpeciesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_SubSpecies' in table 'v_List_InspectionWithCollectionsLatestOn"& _ 
                            "ly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_SubSpeciesColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Because Option Strict is Off, a caller may assign a non-String expression such as the
        ''' Integer 5 to this property; Visual Basic converts it to the String "5" before the setter
        ''' stores it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_Cultivar() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_CultivarColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_Cultivar' in table 'v_List_InspectionWithCollectionsLatestOnl"& _ 
                            "y' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_CultivarColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads pl_CommonNameColumn as String. The message below is split across two literals that
        ''' rejoin to the full table name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_CommonName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_CommonNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_CommonName' in table 'v_List_InspectionWithCollectionsLatestOn"& _ 
                            "ly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_CommonNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Date-typed column. A missing value gives no default such as Date.MinValue: the
        ''' conversion of DBNull fails and the getter throws StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Date() As Date
            Get
                Try 
                    ' A stored DateTime is unboxed directly to Date, keeping its time-of-day part.
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_DateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Date' in table 'v_List_InspectionWithCollectionsLatestOnly' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_DateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Typed String rather than Boolean, so the getter returns the column's text as stored, and
        ''' code that tests this property must compare it against string values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property dead() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.deadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dead' in table 'v_List_InspectionWithCollectionsLatestOnly' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.deadColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reading a row whose RowState is Deleted raises DeletedRowInaccessibleException from the
        ''' indexer. That exception is not an InvalidCastException, so it escapes the Catch
        ''' unwrapped.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property label() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.labelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'label' in table 'v_List_InspectionWithCollectionsLatestOnly' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.labelColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Between BeginEdit and EndEdit, this getter returns the proposed value just assigned,
        ''' because the indexer with no version argument reads the row's default version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ac_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ac_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ac_Name' in table 'v_List_InspectionWithCollectionsLatestOnly' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ac_NameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' If co_NameColumn has a MaxLength, the setter's indexer rejects a longer string with
        ''' ArgumentException; a Nothing or DBNull value is accepted only when the column allows
        ''' nulls.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property co_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.co_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'co_Name' in table 'v_List_InspectionWithCollectionsLatestOnly' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.co_NameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For an Integer, DBNull does not turn into 0: the conversion fails and the getter throws.
        ''' A missing value can therefore be told apart from a stored 0 only by testing IsNull
        ''' before reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_LifeExpectancy() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_LifeExpectancyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_LifeExpectancy' in table 'v_List_InspectionWithCollectionsLat"& _ 
                            "estOnly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_LifeExpectancyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal keeps the stored value exactly, scale included. A stored 12.50 reads back as
        ''' 12.50, with none of the binary rounding that Double would bring.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Height() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_HeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Height' in table 'v_List_InspectionWithCollectionsLatestOnly' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_HeightColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' With Option Strict Off, the setter accepts a Double such as 1.1; Visual Basic converts
        ''' it to the Decimal 1.1 before it reaches the indexer.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Girth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_GirthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Girth' in table 'v_List_InspectionWithCollectionsLatestOnly' i"& _ 
                            "s DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_GirthColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads its own column and is not derived from in_Girth in this class, so setting one
        ''' property leaves the other as it was.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_Diameter() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_DiameterColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_Diameter' in table 'v_List_InspectionWithCollectionsLatestOnl"& _ 
                            "y' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_DiameterColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A String-typed column like dead, so values are compared as text. A DBNull here throws
        ''' like every other getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property MultiStemmed() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.MultiStemmedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MultiStemmed' in table 'v_List_InspectionWithCollectionsLatestOnly"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.MultiStemmedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Each of the four crown spread properties reads one column on its own. An average needs
        ''' all four to be non-null, since one DBNull makes its getter throw even when the others
        ''' hold values. For example, North 3.0, East 4.0, West 5.0 and South 4.0 give 16.0 / 4 =
        ''' 4.0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadNorth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadNorthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadNorth' in table 'v_List_InspectionWithCollections"& _ 
                            "LatestOnly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadNorthColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The message below names in_CrownSpreadEast, so a StrongTypingException raised inside a
        ''' loop over the four directions shows which one was null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadEast() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadEastColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadEast' in table 'v_List_InspectionWithCollectionsLat"& _ 
                            "estOnly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadEastColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal like the other spreads; values set through the setters are stored per column,
        ''' with no link between directions.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadWest() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadWestColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadWest' in table 'v_List_InspectionWithCollectionsLat"& _ 
                            "estOnly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadWestColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The last of the four directional spreads. Its message, like the East and West ones,
        ''' splits the table name after "Lat".
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_CrownSpreadSouth() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadSouthColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_CrownSpreadSouth' in table 'v_List_InspectionWithCollectionsLat"& _ 
                            "estOnly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_CrownSpreadSouthColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads tf_DescriptionColumn as String; DBNull throws, while an empty string is returned
        ''' unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property tf_Description() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.tf_DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'tf_Description' in table 'v_List_InspectionWithCollectionsLatest"& _ 
                            "Only' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.tf_DescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Read as stored. Nothing in this class builds it from ge_GenusName, pl_Species or
        ''' pl_Cultivar, so setting those properties does not change it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property BotanicalName() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.BotanicalNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BotanicalName' in table 'v_List_InspectionWithCollectionsLatestOn"& _ 
                            "ly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.BotanicalNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Text column. It is compared and sorted as a string, not as a number.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Plant_Ref() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.Plant_RefColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Plant_Ref' in table 'v_List_InspectionWithCollectionsLatestOnly' "& _ 
                            "is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.Plant_RefColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Typed String, so ordering rows by it uses text comparison, in which "10" sorts before
        ''' "9" because '1' precedes '9'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property Plant_Ref_Sorted() As String
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.Plant_Ref_SortedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Plant_Ref_Sorted' in table 'v_List_InspectionWithCollectionsLatest"& _ 
                            "Only' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.Plant_Ref_SortedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer column. A boxed Int32 is unboxed directly; DBNull raises the wrapped exception
        ''' rather than returning 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_BlockID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_BlockIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_BlockID' in table 'v_List_InspectionWithCollectionsLatestOnly"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_BlockIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads pl_GenusIDColumn as Integer. Any exception other than InvalidCastException during
        ''' conversion, such as OverflowException, passes through unwrapped.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_GenusID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_GenusIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_GenusID' in table 'v_List_InspectionWithCollectionsLatestOnly"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_GenusIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer read as the others: a missing value throws, so test IsNull on ge_FamilyIDColumn
        ''' before reading when the column may be empty.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property ge_FamilyID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ge_FamilyIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ge_FamilyID' in table 'v_List_InspectionWithCollectionsLatestOnly"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.ge_FamilyIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads in_AgeClassIDColumn as Integer; with Option Strict Off, the setter also accepts a
        ''' Long or Decimal argument and converts it to Integer first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_AgeClassID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_AgeClassIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_AgeClassID' in table 'v_List_InspectionWithCollectionsLatestOn"& _ 
                            "ly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_AgeClassIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer column. Assigning a value through the setter marks an Unchanged row as Modified,
        ''' like the other setters.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property in_ConditionID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_ConditionIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'in_ConditionID' in table 'v_List_InspectionWithCollectionsLatest"& _ 
                            "Only' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.in_ConditionIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Integer-typed, while pl_PlantSubCode is String. Joining them with &amp;, for example 12
        ''' &amp; "a", converts the number to text and gives "12a".
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantCode() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_PlantCodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantCode' in table 'v_List_InspectionWithCollectionsLatestOn"& _ 
                            "ly' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_PlantCodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Text column read as String. A DBNull value throws StrongTypingException here, just as it
        ''' does for the Integer pl_PlantCode.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pl_PlantSubCode() As String
            Get
                Try 
                    ' Unlike the Integer and Decimal getters, this conversion cannot fail on a
                    ' stored string; it fails on DBNull.
                    Return CType(Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_PlantSubCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pl_PlantSubCode' in table 'v_List_InspectionWithCollectionsLatest"& _ 
                            "Only' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablev_List_InspectionWithCollectionsLatestOnly.pl_PlantSubCodeColumn) = value
            End Set
        End Property

    End Class
End Class
