Imports System.IO
Imports System.Reflection

''' <summary>
''' The main window behind the licence check, on copies of the shipped files in a folder of its
''' own: what clsControler.Init(form) does before it calls Init() (the form's controls handed to
''' the controller's WithEvents members of the same names, a few under the names Init(form) uses),
''' then the steps Init() runs after ValidateRegistration. The form's Load starts the licence
''' check: the form is not shown, or shown with its Load detached.
''' </summary>
Public Class Behind
    Implements IDisposable

    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Public ReadOnly Form As New CardPhone.frmContacts
    Public ReadOnly Controler As New CardPhone.clsControler
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly strStartDir As String = Environment.CurrentDirectory

    ''' <param name="setup">SQL run on the copied database before the start, e.g. a contact or a view.</param>
    Public Sub New(ParamArray setup() As String)
        Me.New(False, setup)
    End Sub

    ''' <param name="shown">Shows the window first, so the steps run on its laid-out controls as they do in Load.</param>
    Public Sub New(ByVal shown As Boolean, ParamArray setup() As String)
        Dim strProgram As String = AppDomain.CurrentDomain.BaseDirectory
        For Each strFile As String In {"CardPhone.cpds", "Config.dbcon", "settings.ini", "calendar/Config.dbcon", "calendar/calendar.cpds", "addin/SampleAddin.ini", "SampleAddin.dll"}
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Folder, strFile)))
            File.Copy(Path.Combine(strProgram, strFile), Path.Combine(Folder, strFile))
        Next
        ' The stand-in takes a relative data source from the program's folder: the copies are named.
        For Each strConfig As String In {"Config.dbcon", "calendar/Config.dbcon"}
            strConfig = Path.Combine(Folder, strConfig)
            File.WriteAllText(strConfig, File.ReadAllText(strConfig).Replace("<DataSource>", "<DataSource>" & Folder & "/"))
        Next
        Environment.CurrentDirectory = Folder
        CardPhone.mdlCardPhone.objConn = New DBConnector.clsDbConnector(Folder)
        CardPhone.mdlCardPhone.objConn.Connect()
        For Each strSql As String In setup
            CardPhone.mdlCardPhone.objConn.ExecuteStatement(strSql)
        Next

        If shown Then
            GetType(Form).GetEvent("Load").RemoveEventHandler(Form, [Delegate].CreateDelegate(GetType(EventHandler), Form, GetType(CardPhone.frmContacts).GetMethod("frmContacts_Load", ANY)))
            Form.Show()
        End If
        Dim aliases As New Dictionary(Of String, String) From {{"ctlCalendar", "CalendarViewer2"}, {"mnuAddAppointments", "mnuAppointments_Add"}, {"mnuEditAppointments", "mnuAppointments_Edit"}, {"mnuDeleteAppointments", "mnuAppointments_Delete"}, {"mnuHelp_Open", "mnuHelp_Open_1"}}
        Item("frmContacts") = Form
        Item("tmrCalendar") = New Timers.Timer(60000)
        For Each p As PropertyInfo In GetType(CardPhone.clsControler).GetProperties(ANY)
            Dim source As PropertyInfo = GetType(CardPhone.frmContacts).GetProperty(If(aliases.ContainsKey(p.Name), aliases(p.Name), p.Name), ANY)
            If source IsNot Nothing AndAlso p.CanWrite AndAlso p.PropertyType.IsAssignableFrom(source.PropertyType) Then p.SetValue(Controler, source.GetValue(Form))
        Next
        Form.pnlCalendar.Visible = False
        Item("strCurrentDir") = Folder

        Item("objCards") = New CardPhone.clsCards
        Cards.Init(Form)
        Dim objAddin As New OMAddin.clsAddin
        Item("objAddin") = objAddin
        objAddin.LoadAddIns(Folder & "/addin", Form.mnuContacts)
        objAddin.Cards = Cards
        objAddin.Connection = CardPhone.mdlCardPhone.objConn.Connection
        Run("frmContacts_Resize", Form, Nothing)
        Run("AddAlphaLettersToPanel")
        Run("GetFields")
        Run("GetViews")
        Item("objSettings") = New CardPhone.clsSettings
        Settings.LoadSetting(Folder & "\settings.ini")
        Run("objSettings_OnAfterSave")
        Run("GetData", Type.Missing)
        Run("BindGrid", Type.Missing)
    End Sub

    Public ReadOnly Property Cards As CardPhone.clsCards
        Get
            Return Item("objCards")
        End Get
    End Property

    Public ReadOnly Property Settings As CardPhone.clsSettings
        Get
            Return Item("objSettings")
        End Get
    End Property

    ''' <summary>The contacts the grid shows, one line per row, the cells joined with "|".</summary>
    Public Function GridRows() As List(Of String)
        Dim rows As New List(Of String)
        For Each row As DataRowView In CType(Form.grdContacts.DataSource, DataTable).DefaultView
            rows.Add(String.Join("|", row.Row.ItemArray))
        Next
        Return rows
    End Function

    ''' <summary>Reads or sets a member of the controller (a field or a WithEvents property).</summary>
    Public Property Item(ByVal name As String) As Object
        Get
            Dim p As PropertyInfo = GetType(CardPhone.clsControler).GetProperty(name, ANY)
            Return If(p IsNot Nothing, p.GetValue(Controler), GetType(CardPhone.clsControler).GetField(name, ANY).GetValue(Controler))
        End Get
        Set(ByVal value As Object)
            Dim p As PropertyInfo = GetType(CardPhone.clsControler).GetProperty(name, ANY)
            If p IsNot Nothing Then p.SetValue(Controler, value) Else GetType(CardPhone.clsControler).GetField(name, ANY).SetValue(Controler, value)
        End Set
    End Property

    ''' <summary>Runs one of the controller's private methods, as a menu click or Init() does.</summary>
    Public Function Run(ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = GetType(CardPhone.clsControler).GetMethods(ANY).Single(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(Controler, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Clicks a menu item or button of the main window.</summary>
    Public Sub Click(ByVal name As String)
        Dim c As Object = GetType(CardPhone.frmContacts).GetProperty(name, ANY).GetValue(Form)
        ' Mono's PerformClick ignores a button of a window that is not shown, so its OnClick runs.
        If TypeOf c Is MenuItem Then CType(c, MenuItem).PerformClick() Else GetType(Button).GetMethod("OnClick", ANY).Invoke(c, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CType(Item("tmrCalendar"), Timers.Timer).Dispose()
        Cards.CardTimer.Stop()
        CardPhone.mdlCardPhone.objConn.CloseConnection()
        Form.Dispose()
        Environment.CurrentDirectory = strStartDir
        Directory.Delete(Folder, True)
    End Sub
End Class
