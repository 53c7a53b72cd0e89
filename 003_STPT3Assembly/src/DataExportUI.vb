Imports System
Imports System.Data.OleDb
Imports System.Data
Imports System.Threading
Imports System.Threading.Thread
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual class interface, so COM clients can call these properties and
''' methods directly as well as through late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class DataExportUI

    ''' <summary>
    ''' Handlers receive a copy of the enumerated server table, never the table this object keeps.
    ''' </summary>
    Public Delegate Sub Notification(ByVal Sources As DataTable)

    ''' <summary>
    ''' Raised from the background search thread, so handlers run on that thread, not on the thread
    ''' that called GetSQLServerNamesAsync; UI code must marshal before touching controls.
    ''' </summary>
    Public Event SerachFinished As Notification

    Public Delegate Sub SendString(ByVal entry As String)

    ''' <summary>
    ''' Remembers the last search thread so that a second search is refused while the first is still
    ''' running.
    ''' </summary>
    Private _thThreadSearch As System.Threading.Thread
    ''' <summary>
    ''' Most recent enumeration result, shared by the synchronous and the background paths; each
    ''' search replaces it, and callers only ever get copies.
    ''' </summary>
    Private _DataSources As DataTable
    Private _suspendEvents As Boolean = True

    Public Enum ExportDestination
        None = 0
        MSSQLServer = 1
        MSAccess = 2
        MSAccess2007 = 3
    End Enum

    ''' <summary>
    ''' Export reads these settings only when it is called, so changes made afterwards apply to the
    ''' next export; for both Access destinations _DatabaseName is passed on as the file name.
    ''' </summary>
    Private _ExportAs As ExportDestination = ExportDestination.None
    Private _ServerName As String = ""
    Private _DatabaseName As String = ""
    Private _SchemaName As String = ""
    Private _TableName As String = ""
    Private _UseIntegratedAuthentication As Boolean = False
    Private _Username As String = ""
    Private _Password As String = ""
    Private _DeletePreviousRecords As Boolean = False
    Private _CreateTable As Boolean = True
    Private _AlterTable As Boolean = True
    ''' <summary>
    ''' Cleared at the start of every Export, then set from the exporter used, or set by a failed
    ''' background search.
    ''' </summary>
    Private _LastError As String = ""

    Public Property LastError() As String
        Get
            LastError = _LastError
        End Get
        Set(ByVal Value As String)
            _LastError = Value
        End Set
    End Property

    Public Property ExportAs() As ExportDestination
        Get
            ExportAs = Me._ExportAs
        End Get
        Set(ByVal Value As ExportDestination)
            Me._ExportAs = Value
        End Set
    End Property

    Public Property ServerName() As String
        Get
            ServerName = Me._ServerName
        End Get
        Set(ByVal Value As String)
            Me._ServerName = Value
        End Set
    End Property

    Public Property DatabaseName() As String
        Get
            DatabaseName = Me._DatabaseName
        End Get
        Set(ByVal Value As String)
            Me._DatabaseName = Value
        End Set
    End Property

    Public Property SchemaName() As String
        Get
            SchemaName = Me._SchemaName
        End Get
        Set(ByVal Value As String)
            Me._SchemaName = Value
        End Set
    End Property

    Public Property TableName() As String
        Get
            TableName = Me._TableName
        End Get
        Set(ByVal Value As String)
            Me._TableName = Value
        End Set
    End Property

    Public Property UseIntegratedAuthentication() As Boolean
        Get
            UseIntegratedAuthentication = Me._UseIntegratedAuthentication
        End Get
        Set(ByVal Value As Boolean)
            Me._UseIntegratedAuthentication = Value
        End Set
    End Property

    Public Property Username() As String
        Get
            Username = Me._Username
        End Get
        Set(ByVal Value As String)
            Me._Username = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Password = Me._Password
        End Get
        Set(ByVal Value As String)
            Me._Password = Value
        End Set
    End Property

    Public Property DeletePreviousRecords() As Boolean
        Get
            DeletePreviousRecords = Me._DeletePreviousRecords
        End Get
        Set(ByVal Value As Boolean)
            Me._DeletePreviousRecords = Value
        End Set
    End Property

    Public Property CreateTable() As Boolean
        Get
            CreateTable = Me._CreateTable
        End Get
        Set(ByVal Value As Boolean)
            Me._CreateTable = Value
        End Set
    End Property

    Public Property AlterTable() As Boolean
        Get
            AlterTable = Me._AlterTable
        End Get
        Set(ByVal Value As Boolean)
            Me._AlterTable = Value
        End Set
    End Property

    ''' <summary>
    ''' When a search is still alive the call returns at once and that search's single
    ''' SerachFinished event is the only one raised; otherwise a new below-normal-priority thread is
    ''' started, whether or not an earlier thread existed.
    ''' </summary>
    Public Sub GetSQLServerNamesAsync()
        Dim th As New ThreadStart(AddressOf thGetSQLServerNames)
        If Not (_thThreadSearch Is Nothing) Then
            If _thThreadSearch.IsAlive Then
                Exit Sub
            Else
                _thThreadSearch = New Thread(th)
                _thThreadSearch.Priority = ThreadPriority.BelowNormal
                _thThreadSearch.Start()
            End If
        Else
            _thThreadSearch = New Thread(th)
            _thThreadSearch.Priority = ThreadPriority.BelowNormal
            _thThreadSearch.Start()
        End If
    End Sub

    ''' <summary>
    ''' Body of the background search thread started by GetSQLServerNamesAsync; it raises
    ''' SerachFinished exactly once.
    ''' </summary>
    Private Sub thGetSQLServerNames()
        ' Held as Object so DataSources calls GetDataSources late bound.
        Dim instance As Object = System.Data.Sql.SqlDataSourceEnumerator.Instance
        ' A failed search, such as a network error, ends with an empty list and its message in
        ' LastError, so the finish event is still raised.
        Try
            _DataSources = DataSources(instance)
        Catch ex As Exception
            _LastError = ex.Message
            _DataSources = New DataTable
        End Try

        Dim dr As DataRow
        Dim ServerName As String = ""
        For Each dr In _DataSources.Rows
            ServerName = CStr(IIf(dr("ServerName").ToString.Length > 0, dr.Item("ServerName").ToString & "\", ""))
            ServerName = CStr(ServerName + dr.Item("InstanceName"))
        Next

        ' A copy is sent so that handlers cannot change _DataSources and a later search that
        ' replaces it cannot change what handlers hold.
        RaiseEvent SerachFinished(_DataSources.Copy)
    End Sub

    ''' <summary>
    ''' Mono has no SQL Server enumerator: there the list is empty and the server is typed in.
    ''' </summary>
    Private Shared Function DataSources(ByVal instance As Object) As DataTable
        ' Only NotImplementedException is turned into an empty table here; any other exception
        ' goes to the caller, which the background path catches and the synchronous path does not.
        Try
            ' Late-bound call on an Object, resolved at run time against the enumerator's
            ' GetDataSources.
            Return instance.GetDataSources
        Catch ex As NotImplementedException
            Return New DataTable
        End Try
    End Function

    ''' <summary>
    ''' Same search as the background path but it blocks the caller, raises no event, and leaves
    ''' LastError unchanged, so errors other than NotImplementedException reach the caller as
    ''' exceptions.
    ''' </summary>
    Public Function GetSQLServerNames() As DataTable
        Dim instance As Object = System.Data.Sql.SqlDataSourceEnumerator.Instance
        _DataSources = DataSources(instance)

        Dim dr As DataRow
        Dim ServerName As String = ""
        For Each dr In _DataSources.Rows
            ServerName = CStr(IIf(dr("ServerName").ToString.Length > 0, dr.Item("ServerName").ToString & "\", ""))
            ServerName = CStr(ServerName + dr.Item("InstanceName"))
        Next

        GetSQLServerNames = _DataSources.Copy
    End Function

    ''' <summary>
    ''' Copies the stored settings into the exporter that matches ExportAs and returns that
    ''' exporter's result, with its LastError copied here; the data array is passed on untouched.
    ''' </summary>
    Public Function Export(ByRef data As Array) As Boolean
        Dim SQLExporter As New MSSQLExporter
        Dim AccessExporter As New AccessExporter
        Dim Access2007Exporter As New Access2007Exporter

        _LastError = ""

        ' No destination chosen counts as success, and no exporter is called.
        If _ExportAs = ExportDestination.None Then Export = True : Exit Function

        ' SQL Server is the only destination that receives server, schema and credential settings;
        ' the integrated-authentication flag is passed along with the user name and password.
        If _ExportAs = ExportDestination.MSSQLServer Then
            SQLExporter.AlterTable = _AlterTable
            SQLExporter.CreateTable = _CreateTable
            SQLExporter.DeletePreviousRecords = _DeletePreviousRecords
            SQLExporter.Password = _Password
            SQLExporter.ServerName = _ServerName
            SQLExporter.DatabaseName = _DatabaseName
            SQLExporter.TableName = _TableName
            SQLExporter.SchemaName = _SchemaName
            SQLExporter.UseIntegratedAuthentication = _UseIntegratedAuthentication
            SQLExporter.UserName = _Username
            Export = SQLExporter.ExportData(data)
            _LastError = SQLExporter.LastError
            Exit Function
        End If

        ' Older Access format: the database name is used as the file path, and there are no server
        ' or credential settings.
        If _ExportAs = ExportDestination.MSAccess Then
            AccessExporter.DeletePreviousRecords = _DeletePreviousRecords
            AccessExporter.FileName = _DatabaseName
            AccessExporter.TableName = _TableName
            AccessExporter.CreateTable = _CreateTable
            AccessExporter.AlterTable = _AlterTable
            Export = AccessExporter.Export(data)
            _LastError = AccessExporter.LastError
            Exit Function
        End If

        ' The Access 2007 exporter gets the same five settings as the older Access one; a value
        ' outside the four defined destinations matches no branch, so Export returns the default
        ' False with LastError left empty.
        If _ExportAs = ExportDestination.MSAccess2007 Then
            Access2007Exporter.DeletePreviousRecords = _DeletePreviousRecords
            Access2007Exporter.FileName = _DatabaseName
            Access2007Exporter.TableName = _TableName
            Access2007Exporter.CreateTable = _CreateTable
            Access2007Exporter.AlterTable = _AlterTable
            Export = Access2007Exporter.Export(data)
            _LastError = Access2007Exporter.LastError
            Exit Function
        End If
    End Function

End Class
