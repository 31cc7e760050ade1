' Loads plug-in objects described by the INI files in a folder, adds a menu item for each one, and
' passes connection and view data on to them. LoadAddIns must run before Connection or Run,
' because it creates objContainer, which both read. Each loaded object is stored under its menu
' caption. Set Cards before Connection, because Connection copies the stored cards value to every
' object. Run looks up the object by the clicked item's text and calls its OnRun with the current
' properties and fields.
Imports System.Windows.Forms
Imports System.Activator

Public Class clsAddin
	Public Event OnMenuClicked()

	Private objContainer As EvmeDor.clsContainer
	Private objINI As GBLINI.INIActivator

	Private objConn As System.Data.OleDb.OleDbConnection
	Private objProp As EvmeDor.clsContainer
	Private objFields As EvmeDor.clsContainer
	Private objCards As Object

	Public WriteOnly Property Connection() As System.Data.OleDb.OleDbConnection
		Set(ByVal Value As System.Data.OleDb.OleDbConnection)
			Dim i As Integer

			objConn = Value
			' A failure on one object is swallowed so the rest are still updated; if setting
			' CurrentConnection throws, that object's Cards is skipped.
			For i = 0 To objContainer.Count - 1
				Try
					objContainer.Item(i).CurrentConnection = objConn
					objContainer.Item(i).Cards = objCards
				Catch
				End Try
			Next
		End Set
	End Property

	Public WriteOnly Property Cards() As Object
		Set(ByVal Value As Object)
			objCards = Value
		End Set
	End Property

	Public WriteOnly Property CurrentProperties() As EvmeDor.clsContainer
		Set(ByVal Value As EvmeDor.clsContainer)
			objProp = Value
		End Set
	End Property

	Public WriteOnly Property CurrentFieldsInView() As EvmeDor.clsContainer
		Set(ByVal Value As EvmeDor.clsContainer)
			objFields = Value
		End Set
	End Property

	Public Sub LoadAddIns(ByVal Path As String, ByVal Menu As MainMenu)
		Dim Files As String()
		Dim i As Integer
		Dim strCaption As String
		Dim strClass As String
		Dim strType As String
		Dim objReturn As System.Runtime.Remoting.ObjectHandle

		objINI = New GBLINI.INIActivator()

		Files = IO.Directory.GetFiles(Path)
		objContainer = New EvmeDor.clsContainer()
		For i = 0 To Files.Length - 1
			objINI.Init((Files(i)))
			Try
				strClass = objINI.GetSectionString("Object", "ClassName")
				strType = objINI.GetSectionString("Object", "Type")
				' Type 2 creates a COM type from the named file and type 1 a .NET type; any other
				' value skips the file before a menu item is added.
				If strType = "2" Then
					objReturn = CreateComInstanceFrom((objINI.GetSectionString("Object", "Name")), strClass)
				ElseIf strType = "1" Then
					objReturn = CreateInstanceFrom(objINI.GetSectionString("Object", "Name"), strClass)
				Else
					Continue For
				End If

				strCaption = objINI.GetSectionString("Menu", "Caption")
				' The caption is also the container key that Run uses, so the item's text must
				' match it exactly.
				Menu.MenuItems(5).MenuItems.Add(strCaption, New EventHandler(AddressOf Run))

				objContainer.Add((objReturn.Unwrap), strCaption)

				CallByName(objReturn.Unwrap, "OnInit", CallType.Method)
			Catch
			End Try
		Next
	End Sub

	Public Sub Run(ByVal sender As Object, ByVal e As System.EventArgs)
		RaiseEvent OnMenuClicked()

		CallByName(objContainer.Item((CType(sender, MenuItem).Text)), "OnRun", CallType.Method, objProp, objFields)
	End Sub

End Class
