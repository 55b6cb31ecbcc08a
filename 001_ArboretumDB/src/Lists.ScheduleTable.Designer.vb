Option Strict Off
Option Explicit On

Partial Public Class Lists
    Inherits Global.System.Data.DataSet
    
    Partial Public Class v_List_ScheduleDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_ScheduleRow)
        
        Private columnst_name As Global.System.Data.DataColumn
        
        Private columnws_staff_id As Global.System.Data.DataColumn
        
        Private columnws_plant As Global.System.Data.DataColumn
        
        Private columnws_botanical_name As Global.System.Data.DataColumn
        
        Private columnws_codes As Global.System.Data.DataColumn
        
        Private columnws_text As Global.System.Data.DataColumn
        
        Private columnws_date_allocated As Global.System.Data.DataColumn
        
        Private columnws_date_complete As Global.System.Data.DataColumn
        
        Private columnws_GPS As Global.System.Data.DataColumn
        
        Private columnws_plant_ref_sorted As Global.System.Data.DataColumn
        
        Private columnws_BlockID As Global.System.Data.DataColumn
        
        Private columnws_PlantCode As Global.System.Data.DataColumn
        
        Private columnws_PlantSubCode As Global.System.Data.DataColumn
        
        Private columnws_id As Global.System.Data.DataColumn
        
        Private columnws_plant_id As Global.System.Data.DataColumn
        
        Private columnws_CommonName As Global.System.Data.DataColumn
        
        Private columnws_BlockCode As Global.System.Data.DataColumn
        
        Private columnws_BlockName As Global.System.Data.DataColumn
        
        Private columnws_Height As Global.System.Data.DataColumn
        
        Private columnws_AgeClass As Global.System.Data.DataColumn
        
        Private columnws_WorkComment As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ScheduleRowDeleting As v_List_ScheduleRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ScheduleRowDeleted As v_List_ScheduleRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub Addv_List_ScheduleRow(ByVal row As v_List_ScheduleRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function Addv_List_ScheduleRow(ByVal st_name As String, ByVal ws_staff_id As Integer, ByVal ws_plant As String, ByVal ws_botanical_name As String, ByVal ws_codes As String, ByVal ws_text As String, ByVal ws_date_allocated As Date, ByVal ws_date_complete As Date, ByVal ws_GPS As String, ByVal ws_plant_ref_sorted As String, ByVal ws_BlockID As Integer, ByVal ws_PlantCode As Integer, ByVal ws_PlantSubCode As String, ByVal ws_plant_id As Integer, ByVal ws_CommonName As String, ByVal ws_BlockCode As String, ByVal ws_BlockName As String, ByVal ws_Height As String, ByVal ws_AgeClass As String, ByVal ws_WorkComment As String) As v_List_ScheduleRow
            Dim rowv_List_ScheduleRow As v_List_ScheduleRow = CType(Me.NewRow,v_List_ScheduleRow)
            Dim columnValuesArray() As Object = New Object() {st_name, ws_staff_id, ws_plant, ws_botanical_name, ws_codes, ws_text, ws_date_allocated, ws_date_complete, ws_GPS, ws_plant_ref_sorted, ws_BlockID, ws_PlantCode, ws_PlantSubCode, Nothing, ws_plant_id, ws_CommonName, ws_BlockCode, ws_BlockName, ws_Height, ws_AgeClass, ws_WorkComment}
            rowv_List_ScheduleRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowv_List_ScheduleRow)
            Return rowv_List_ScheduleRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As v_List_ScheduleDataTable = CType(MyBase.Clone,v_List_ScheduleDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New v_List_ScheduleDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnst_name = Me.Columns("st_name")
            Me.columnws_staff_id = Me.Columns("ws_staff_id")
            Me.columnws_plant = Me.Columns("ws_plant")
            Me.columnws_botanical_name = Me.Columns("ws_botanical_name")
            Me.columnws_codes = Me.Columns("ws_codes")
            Me.columnws_text = Me.Columns("ws_text")
            Me.columnws_date_allocated = Me.Columns("ws_date_allocated")
            Me.columnws_date_complete = Me.Columns("ws_date_complete")
            Me.columnws_GPS = Me.Columns("ws_GPS")
            Me.columnws_plant_ref_sorted = Me.Columns("ws_plant_ref_sorted")
            Me.columnws_BlockID = Me.Columns("ws_BlockID")
            Me.columnws_PlantCode = Me.Columns("ws_PlantCode")
            Me.columnws_PlantSubCode = Me.Columns("ws_PlantSubCode")
            Me.columnws_id = Me.Columns("ws_id")
            Me.columnws_plant_id = Me.Columns("ws_plant_id")
            Me.columnws_CommonName = Me.Columns("ws_CommonName")
            Me.columnws_BlockCode = Me.Columns("ws_BlockCode")
            Me.columnws_BlockName = Me.Columns("ws_BlockName")
            Me.columnws_Height = Me.Columns("ws_Height")
            Me.columnws_AgeClass = Me.Columns("ws_AgeClass")
            Me.columnws_WorkComment = Me.Columns("ws_WorkComment")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnst_name = New Global.System.Data.DataColumn("st_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnst_name)
            Me.columnws_staff_id = New Global.System.Data.DataColumn("ws_staff_id", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_staff_id)
            Me.columnws_plant = New Global.System.Data.DataColumn("ws_plant", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_plant)
            Me.columnws_botanical_name = New Global.System.Data.DataColumn("ws_botanical_name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_botanical_name)
            Me.columnws_codes = New Global.System.Data.DataColumn("ws_codes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_codes)
            Me.columnws_text = New Global.System.Data.DataColumn("ws_text", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_text)
            Me.columnws_date_allocated = New Global.System.Data.DataColumn("ws_date_allocated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_date_allocated)
            Me.columnws_date_complete = New Global.System.Data.DataColumn("ws_date_complete", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_date_complete)
            Me.columnws_GPS = New Global.System.Data.DataColumn("ws_GPS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_GPS)
            Me.columnws_plant_ref_sorted = New Global.System.Data.DataColumn("ws_plant_ref_sorted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_plant_ref_sorted)
            Me.columnws_BlockID = New Global.System.Data.DataColumn("ws_BlockID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_BlockID)
            Me.columnws_PlantCode = New Global.System.Data.DataColumn("ws_PlantCode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_PlantCode)
            Me.columnws_PlantSubCode = New Global.System.Data.DataColumn("ws_PlantSubCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_PlantSubCode)
            Me.columnws_id = New Global.System.Data.DataColumn("ws_id", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_id)
            Me.columnws_plant_id = New Global.System.Data.DataColumn("ws_plant_id", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_plant_id)
            Me.columnws_CommonName = New Global.System.Data.DataColumn("ws_CommonName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_CommonName)
            Me.columnws_BlockCode = New Global.System.Data.DataColumn("ws_BlockCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_BlockCode)
            Me.columnws_BlockName = New Global.System.Data.DataColumn("ws_BlockName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_BlockName)
            Me.columnws_Height = New Global.System.Data.DataColumn("ws_Height", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_Height)
            Me.columnws_AgeClass = New Global.System.Data.DataColumn("ws_AgeClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_AgeClass)
            Me.columnws_WorkComment = New Global.System.Data.DataColumn("ws_WorkComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnws_WorkComment)
            Me.columnst_name.MaxLength = 50
            Me.columnws_plant.ReadOnly = true
            Me.columnws_plant.MaxLength = 255
            Me.columnws_botanical_name.MaxLength = 250
            Me.columnws_codes.MaxLength = 536870910
            Me.columnws_text.MaxLength = 536870910
            Me.columnws_GPS.MaxLength = 50
            Me.columnws_plant_ref_sorted.ReadOnly = true
            Me.columnws_plant_ref_sorted.MaxLength = 255
            Me.columnws_PlantSubCode.MaxLength = 12
            Me.columnws_id.AutoIncrement = true
            Me.columnws_id.AutoIncrementSeed = -1
            Me.columnws_id.AutoIncrementStep = -1
            Me.columnws_CommonName.MaxLength = 250
            Me.columnws_BlockCode.MaxLength = 16
            Me.columnws_BlockName.MaxLength = 250
            Me.columnws_AgeClass.MaxLength = 16
            Me.columnws_WorkComment.MaxLength = 80
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function Newv_List_ScheduleRow() As v_List_ScheduleRow
            Return CType(Me.NewRow,v_List_ScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New v_List_ScheduleRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(v_List_ScheduleRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.v_List_ScheduleRowChangedEvent) Is Nothing) Then
                RaiseEvent v_List_ScheduleRowChanged(Me, New v_List_ScheduleRowChangeEvent(CType(e.Row,v_List_ScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.v_List_ScheduleRowChangingEvent) Is Nothing) Then
                RaiseEvent v_List_ScheduleRowChanging(Me, New v_List_ScheduleRowChangeEvent(CType(e.Row,v_List_ScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.v_List_ScheduleRowDeletedEvent) Is Nothing) Then
                RaiseEvent v_List_ScheduleRowDeleted(Me, New v_List_ScheduleRowChangeEvent(CType(e.Row,v_List_ScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.v_List_ScheduleRowDeletingEvent) Is Nothing) Then
                RaiseEvent v_List_ScheduleRowDeleting(Me, New v_List_ScheduleRowChangeEvent(CType(e.Row,v_List_ScheduleRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub Removev_List_ScheduleRow(ByVal row As v_List_ScheduleRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Lists = New Lists()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "v_List_ScheduleDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class v_List_ClimateZoneDataTable
        Inherits Global.System.Data.TypedTableBase(Of v_List_ClimateZoneRow)
        
        Private columncz_id As Global.System.Data.DataColumn
        
        Private columncz_name As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "v_List_ClimateZone"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property cz_idColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncz_id
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property cz_nameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncz_name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As v_List_ClimateZoneRow
            Get
                Return CType(Me.Rows(index),v_List_ClimateZoneRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ClimateZoneRowChanging As v_List_ClimateZoneRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ClimateZoneRowChanged As v_List_ClimateZoneRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ClimateZoneRowDeleting As v_List_ClimateZoneRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event v_List_ClimateZoneRowDeleted As v_List_ClimateZoneRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub Addv_List_ClimateZoneRow(ByVal row As v_List_ClimateZoneRow)
            Me.Rows.Add(row)
        End Sub
        
    End Class
    
End Class
