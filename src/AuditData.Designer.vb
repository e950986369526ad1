Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("AuditData"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class AuditData
    Inherits Global.System.Data.DataSet
    
    Private tableAlcoholPatients As AlcoholPatientsDataTable
    
    Private tableIUCDPatients As IUCDPatientsDataTable
    
    Private tableNPTestingPatients As NPTestingPatientsDataTable
    
    Private tableMinorSurgeryPatients As MinorSurgeryPatientsDataTable
    
    Private tableMinorInjuryPatients As MinorInjuryPatientsDataTable
    
    Private tableFallsPrevention As FallsPreventionDataTable
    
    Private tableNPresults As NPresultsDataTable
    
    Private tableLDpatients As LDpatientsDataTable
    
    Private tableMinorSurgeryResults As MinorSurgeryResultsDataTable
    
    Private tableGPPS_Patients As GPPS_PatientsDataTable
    
    Private tableAlcoholBIPatients As AlcoholBIPatientsDataTable
    
    Private tableAntiCoagPatients As AntiCoagPatientsDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("AlcoholPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AlcoholPatientsDataTable(ds.Tables("AlcoholPatients")))
            End If
            If (Not (ds.Tables("IUCDPatients")) Is Nothing) Then
                MyBase.Tables.Add(New IUCDPatientsDataTable(ds.Tables("IUCDPatients")))
            End If
            If (Not (ds.Tables("NPTestingPatients")) Is Nothing) Then
                MyBase.Tables.Add(New NPTestingPatientsDataTable(ds.Tables("NPTestingPatients")))
            End If
            If (Not (ds.Tables("MinorSurgeryPatients")) Is Nothing) Then
                MyBase.Tables.Add(New MinorSurgeryPatientsDataTable(ds.Tables("MinorSurgeryPatients")))
            End If
            If (Not (ds.Tables("MinorInjuryPatients")) Is Nothing) Then
                MyBase.Tables.Add(New MinorInjuryPatientsDataTable(ds.Tables("MinorInjuryPatients")))
            End If
            If (Not (ds.Tables("FallsPrevention")) Is Nothing) Then
                MyBase.Tables.Add(New FallsPreventionDataTable(ds.Tables("FallsPrevention")))
            End If
            If (Not (ds.Tables("NPresults")) Is Nothing) Then
                MyBase.Tables.Add(New NPresultsDataTable(ds.Tables("NPresults")))
            End If
            If (Not (ds.Tables("LDpatients")) Is Nothing) Then
                MyBase.Tables.Add(New LDpatientsDataTable(ds.Tables("LDpatients")))
            End If
            If (Not (ds.Tables("MinorSurgeryResults")) Is Nothing) Then
                MyBase.Tables.Add(New MinorSurgeryResultsDataTable(ds.Tables("MinorSurgeryResults")))
            End If
            If (Not (ds.Tables("GPPS_Patients")) Is Nothing) Then
                MyBase.Tables.Add(New GPPS_PatientsDataTable(ds.Tables("GPPS_Patients")))
            End If
            If (Not (ds.Tables("AlcoholBIPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AlcoholBIPatientsDataTable(ds.Tables("AlcoholBIPatients")))
            End If
            If (Not (ds.Tables("AntiCoagPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AntiCoagPatientsDataTable(ds.Tables("AntiCoagPatients")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AlcoholPatients() As AlcoholPatientsDataTable
        Get
            Return Me.tableAlcoholPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property IUCDPatients() As IUCDPatientsDataTable
        Get
            Return Me.tableIUCDPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property NPTestingPatients() As NPTestingPatientsDataTable
        Get
            Return Me.tableNPTestingPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MinorSurgeryPatients() As MinorSurgeryPatientsDataTable
        Get
            Return Me.tableMinorSurgeryPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MinorInjuryPatients() As MinorInjuryPatientsDataTable
        Get
            Return Me.tableMinorInjuryPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FallsPrevention() As FallsPreventionDataTable
        Get
            Return Me.tableFallsPrevention
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property NPresults() As NPresultsDataTable
        Get
            Return Me.tableNPresults
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property LDpatients() As LDpatientsDataTable
        Get
            Return Me.tableLDpatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property MinorSurgeryResults() As MinorSurgeryResultsDataTable
        Get
            Return Me.tableMinorSurgeryResults
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GPPS_Patients() As GPPS_PatientsDataTable
        Get
            Return Me.tableGPPS_Patients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AlcoholBIPatients() As AlcoholBIPatientsDataTable
        Get
            Return Me.tableAlcoholBIPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AntiCoagPatients() As AntiCoagPatientsDataTable
        Get
            Return Me.tableAntiCoagPatients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As AuditData = CType(MyBase.Clone,AuditData)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("AlcoholPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AlcoholPatientsDataTable(ds.Tables("AlcoholPatients")))
            End If
            If (Not (ds.Tables("IUCDPatients")) Is Nothing) Then
                MyBase.Tables.Add(New IUCDPatientsDataTable(ds.Tables("IUCDPatients")))
            End If
            If (Not (ds.Tables("NPTestingPatients")) Is Nothing) Then
                MyBase.Tables.Add(New NPTestingPatientsDataTable(ds.Tables("NPTestingPatients")))
            End If
            If (Not (ds.Tables("MinorSurgeryPatients")) Is Nothing) Then
                MyBase.Tables.Add(New MinorSurgeryPatientsDataTable(ds.Tables("MinorSurgeryPatients")))
            End If
            If (Not (ds.Tables("MinorInjuryPatients")) Is Nothing) Then
                MyBase.Tables.Add(New MinorInjuryPatientsDataTable(ds.Tables("MinorInjuryPatients")))
            End If
            If (Not (ds.Tables("FallsPrevention")) Is Nothing) Then
                MyBase.Tables.Add(New FallsPreventionDataTable(ds.Tables("FallsPrevention")))
            End If
            If (Not (ds.Tables("NPresults")) Is Nothing) Then
                MyBase.Tables.Add(New NPresultsDataTable(ds.Tables("NPresults")))
            End If
            If (Not (ds.Tables("LDpatients")) Is Nothing) Then
                MyBase.Tables.Add(New LDpatientsDataTable(ds.Tables("LDpatients")))
            End If
            If (Not (ds.Tables("MinorSurgeryResults")) Is Nothing) Then
                MyBase.Tables.Add(New MinorSurgeryResultsDataTable(ds.Tables("MinorSurgeryResults")))
            End If
            If (Not (ds.Tables("GPPS_Patients")) Is Nothing) Then
                MyBase.Tables.Add(New GPPS_PatientsDataTable(ds.Tables("GPPS_Patients")))
            End If
            If (Not (ds.Tables("AlcoholBIPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AlcoholBIPatientsDataTable(ds.Tables("AlcoholBIPatients")))
            End If
            If (Not (ds.Tables("AntiCoagPatients")) Is Nothing) Then
                MyBase.Tables.Add(New AntiCoagPatientsDataTable(ds.Tables("AntiCoagPatients")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableAlcoholPatients = CType(MyBase.Tables("AlcoholPatients"),AlcoholPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAlcoholPatients) Is Nothing) Then
                Me.tableAlcoholPatients.InitVars
            End If
        End If
        Me.tableIUCDPatients = CType(MyBase.Tables("IUCDPatients"),IUCDPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableIUCDPatients) Is Nothing) Then
                Me.tableIUCDPatients.InitVars
            End If
        End If
        Me.tableNPTestingPatients = CType(MyBase.Tables("NPTestingPatients"),NPTestingPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableNPTestingPatients) Is Nothing) Then
                Me.tableNPTestingPatients.InitVars
            End If
        End If
        Me.tableMinorSurgeryPatients = CType(MyBase.Tables("MinorSurgeryPatients"),MinorSurgeryPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMinorSurgeryPatients) Is Nothing) Then
                Me.tableMinorSurgeryPatients.InitVars
            End If
        End If
        Me.tableMinorInjuryPatients = CType(MyBase.Tables("MinorInjuryPatients"),MinorInjuryPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMinorInjuryPatients) Is Nothing) Then
                Me.tableMinorInjuryPatients.InitVars
            End If
        End If
        Me.tableFallsPrevention = CType(MyBase.Tables("FallsPrevention"),FallsPreventionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFallsPrevention) Is Nothing) Then
                Me.tableFallsPrevention.InitVars
            End If
        End If
        Me.tableNPresults = CType(MyBase.Tables("NPresults"),NPresultsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableNPresults) Is Nothing) Then
                Me.tableNPresults.InitVars
            End If
        End If
        Me.tableLDpatients = CType(MyBase.Tables("LDpatients"),LDpatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLDpatients) Is Nothing) Then
                Me.tableLDpatients.InitVars
            End If
        End If
        Me.tableMinorSurgeryResults = CType(MyBase.Tables("MinorSurgeryResults"),MinorSurgeryResultsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMinorSurgeryResults) Is Nothing) Then
                Me.tableMinorSurgeryResults.InitVars
            End If
        End If
        Me.tableGPPS_Patients = CType(MyBase.Tables("GPPS_Patients"),GPPS_PatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGPPS_Patients) Is Nothing) Then
                Me.tableGPPS_Patients.InitVars
            End If
        End If
        Me.tableAlcoholBIPatients = CType(MyBase.Tables("AlcoholBIPatients"),AlcoholBIPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAlcoholBIPatients) Is Nothing) Then
                Me.tableAlcoholBIPatients.InitVars
            End If
        End If
        Me.tableAntiCoagPatients = CType(MyBase.Tables("AntiCoagPatients"),AntiCoagPatientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAntiCoagPatients) Is Nothing) Then
                Me.tableAntiCoagPatients.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "AuditData"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/AuditData.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableAlcoholPatients = New AlcoholPatientsDataTable()
        MyBase.Tables.Add(Me.tableAlcoholPatients)
        Me.tableIUCDPatients = New IUCDPatientsDataTable()
        MyBase.Tables.Add(Me.tableIUCDPatients)
        Me.tableNPTestingPatients = New NPTestingPatientsDataTable()
        MyBase.Tables.Add(Me.tableNPTestingPatients)
        Me.tableMinorSurgeryPatients = New MinorSurgeryPatientsDataTable()
        MyBase.Tables.Add(Me.tableMinorSurgeryPatients)
        Me.tableMinorInjuryPatients = New MinorInjuryPatientsDataTable()
        MyBase.Tables.Add(Me.tableMinorInjuryPatients)
        Me.tableFallsPrevention = New FallsPreventionDataTable()
        MyBase.Tables.Add(Me.tableFallsPrevention)
        Me.tableNPresults = New NPresultsDataTable()
        MyBase.Tables.Add(Me.tableNPresults)
        Me.tableLDpatients = New LDpatientsDataTable()
        MyBase.Tables.Add(Me.tableLDpatients)
        Me.tableMinorSurgeryResults = New MinorSurgeryResultsDataTable()
        MyBase.Tables.Add(Me.tableMinorSurgeryResults)
        Me.tableGPPS_Patients = New GPPS_PatientsDataTable()
        MyBase.Tables.Add(Me.tableGPPS_Patients)
        Me.tableAlcoholBIPatients = New AlcoholBIPatientsDataTable()
        MyBase.Tables.Add(Me.tableAlcoholBIPatients)
        Me.tableAntiCoagPatients = New AntiCoagPatientsDataTable()
        MyBase.Tables.Add(Me.tableAntiCoagPatients)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeAlcoholPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeIUCDPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeNPTestingPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeMinorSurgeryPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeMinorInjuryPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeFallsPrevention() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeNPresults() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeLDpatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeMinorSurgeryResults() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeGPPS_Patients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeAlcoholBIPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializeAntiCoagPatients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
End Class
