Partial Public Class AuditData
    Inherits Global.System.Data.DataSet
    
    Partial Public Class GPPS_PatientsRow
        Inherits Global.System.Data.DataRow
        
        Private tableGPPS_Patients As GPPS_PatientsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGPPS_Patients = CType(Me.Table,GPPS_PatientsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PatientKey() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.PatientKeyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PatientKey' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.PatientKeyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CHINumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.CHINumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CHINumber' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.CHINumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Surname() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SurnameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Surname' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SurnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Forename() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ForenameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Forename' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ForenameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DateOfBirth() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.DateOfBirthColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateOfBirth' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.DateOfBirthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SeenByClinicianCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SeenByClinicianCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SeenByClinicianCode' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SeenByClinicianCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Readcode() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ReadcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Readcode' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ReadcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EncounterKey() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.EncounterKeyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EncounterKey' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.EncounterKeyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property StartDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.StartDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartDate' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.StartDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DateRecorded() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.DateRecordedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateRecorded' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.DateRecordedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Extension() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ExtensionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Extension' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ExtensionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Sex() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SexColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sex' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RemovalDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.RemovalDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RemovalDate' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.RemovalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RemovalReadCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.RemovalReadCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RemovalReadCode' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.RemovalReadCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OnRegister() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.OnRegisterColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OnRegister' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.OnRegisterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Included() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.IncludedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Included' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.IncludedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Pass() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.PassColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pass' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.PassColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NodeID() As Short
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.NodeIDColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NodeID' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.NodeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Points() As Short
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.PointsColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Points' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.PointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BP_Points() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.BP_PointsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BP_Points' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.BP_PointsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RegisteredClinicianCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.RegisteredClinicianCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RegisteredClinicianCode' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.RegisteredClinicianCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SeenByName() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SeenByNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SeenByName' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SeenByNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Enabled' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property NotRegistered() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.NotRegisteredColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NotRegistered' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.NotRegisteredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EmploymentStatus() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.EmploymentStatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmploymentStatus' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.EmploymentStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property EmploymentStatusDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.EmploymentStatusDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EmploymentStatusDate' in table 'GPPS_Patients' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.EmploymentStatusDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SMR() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SMRColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SMR' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SMRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DM_Clinic() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.DM_ClinicColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DM_Clinic' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.DM_ClinicColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Management() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ManagementColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Management' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ManagementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Script() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ScriptColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Script' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ScriptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Toxicology() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ToxicologyColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Toxicology' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ToxicologyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InjectingStatus() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.InjectingStatusColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InjectingStatus' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.InjectingStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property LastInjectingStatus() As String
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.LastInjectingStatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LastInjectingStatus' in table 'GPPS_Patients' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.LastInjectingStatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DrugIntakeObserved() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.DrugIntakeObservedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DrugIntakeObserved' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.DrugIntakeObservedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property BBV_Discussion() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.BBV_DiscussionColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BBV_Discussion' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.BBV_DiscussionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ContraceptionDiscussion() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.ContraceptionDiscussionColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContraceptionDiscussion' in table 'GPPS_Patients' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.ContraceptionDiscussionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SafeSexDiscussion() As Date
            Get
                Try 
                    Return CType(Me(Me.tableGPPS_Patients.SafeSexDiscussionColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SafeSexDiscussion' in table 'GPPS_Patients' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableGPPS_Patients.SafeSexDiscussionColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
