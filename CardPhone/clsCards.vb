' Manages the contact cards shown as tabs on the contacts form. Init loads the Cards table into a
' DataSet, builds one tab and one container entry per row, and hosts the form's single contacts
' grid on the first tab. AddCard and ModifyCard prepare the one shared clsCard with a new or
' existing row. When that card raises OnClose, the handler writes the result to the database,
' updates or adds the tab, and raises the created or modified event. Init must run before the card
' operations, since it sets the controls, dataset and card object they use.
Option Explicit On 
Imports CalvoRa
Public Class clsCards
    Public Event OnTabChange(ByVal CardID As Integer) 'Notifies the form when a tab has been selected.
    Public Event OnAfterCardCreated(ByVal CardID As Integer, ByVal SelectedFields As EvmeDor.clsContainer)
    Public Event OnAfterCardModified(ByVal CardID As Integer, ByVal SelectedFields As EvmeDor.clsContainer)
    Public Event OnAfterDelete(ByVal CardID As Integer)
    Public Event OnSyncRequest()

#Region " Declarations "
    ''' <summary>
    ''' A single clsCard serves both create and edit. CardMode records which one is in progress so
    ''' objCard_OnClose can choose between UPDATE and insert.
    ''' </summary>
    Private WithEvents objCard As clsCard 'Card object to handle the card 
    ''' <summary>
    ''' Keyed by tab name ("Card_{ID}"), each entry is a Card structure carrying that card's
    ''' AutoSync flag.
    ''' </summary>
    Private WithEvents objCardContainer As EvmeDor.clsContainer 'Collection holding the available cards
    Private WithEvents ctlCards As TabControl 'Reference to the form's tabcontrol
    Private WithEvents ctlImgList As ImageList
    Private WithEvents tmrAutoSync As Timer
    Private dsCards As DataSet
    Private daCards As OleDb.OleDbDataAdapter
    Private ctlForm As CardPhone.frmContacts
    Private Const CARDS_TABLE As String = "Cards" ' Cards datatables name
    ''' <summary>
    ''' Set by AddCard or ModifyCard and read only in objCard_OnClose.
    ''' </summary>
    Private CardMode As clsCard.Mode
    Private strHelpNamespace As String
    Private Const CLASS_NAME As String = "clsCards"
#End Region

#Region " Properties "
    Public WriteOnly Property HelpNamespace() As String
        Set(ByVal Value As String)
            strHelpNamespace = Value
        End Set
    End Property
    Public ReadOnly Property selectedCardID() As Integer
        Get
            Return GetCardID()
        End Get
    End Property
    Public ReadOnly Property Items() As EvmeDor.clsContainer
        Get
            Return objCardContainer
        End Get
    End Property
    Public ReadOnly Property CardTimer() As Timer
        Get
            Return tmrAutoSync
        End Get
    End Property
    Public ReadOnly Property CardsCount() As Integer
        Get
            ' Tabs are added and removed together with table rows, so this also equals the number
            ' of loaded cards.
            Return ctlCards.TabCount
        End Get
    End Property
#End Region

    Private Function GetCardID() As Integer
        ' Parses the text after the first underscore of the selected tab's name: for "Card_42",
        ' IndexOf("_") is 4, Substring(5) is "42", and the result is 42. It needs a selected tab,
        ' and a name without a numeric suffix fails the conversion.
        Return CType(ctlCards.SelectedTab.Name.Substring(ctlCards.SelectedTab.Name.IndexOf("_") + 1), Integer)
    End Function

    Public Sub AddCard(ByVal AvailibleContainer As EvmeDor.clsContainer, ByVal SelectedContainer As EvmeDor.clsContainer)
        Try
            With objCard
                CardMode = clsCard.Mode.mdNew
                .CurrentMode = clsCard.Mode.mdNew
                ' NewRow gives a detached row, which joins the table only when the card closes
                ' with WasSaved in objCard_OnClose.
                .CurrentRow = dsCards.Tables(CARDS_TABLE).NewRow
                .Init(AvailibleContainer, SelectedContainer)
                .HelpNamespace = strHelpNamespace
            End With
        Catch excErr As Exception
            Throw excErr
        End Try
    End Sub

    Public Sub DeleteCard()
        Try
            Dim cardID As Integer = GetCardID()
            ' The database row is deleted first, then the container entry, table row and tab, so
            ' all four stay aligned.
            objConn.ExecuteStatement("Delete from Cards where ID = " & cardID, False)
            objCardContainer.Remove(objCardContainer.Item(ctlCards.SelectedTab.Name).Name)
            ' The row is removed before the tab, while SelectedIndex still points at the card
            ' being deleted.
            dsCards.Tables(CARDS_TABLE).Rows.RemoveAt(ctlCards.SelectedIndex)
            ctlCards.TabPages.Remove(ctlCards.SelectedTab)
            ' The grid was a child of the removed tab, so the first tab is selected and the grid
            ' is re-hosted there; Controls.Item(0) assumes the grid is that tab's first control.
            ctlCards.SelectedIndex = 0
            Me.ctlCards.TabPages.Item(0).Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlForm.grdContacts})
            Me.ctlCards.TabPages.Item(0).Controls.Item(0).Visible = True
            RaiseEvent OnAfterDelete(cardID)
        Catch excErr As Exception
            Throw excErr
        End Try
    End Sub

    Public Sub ModifyCard(ByVal AvailibleContainer As EvmeDor.clsContainer, ByVal SelectedContainer As EvmeDor.clsContainer)
        Try
            With objCard
                CardMode = clsCard.Mode.mdEdit
                .CurrentMode = clsCard.Mode.mdEdit
                ' The row is chosen by the tab's position. This relies on tabs being in the
                ' same order as the table rows, which Init and the create path keep by
                ' appending both together, and DeleteCard by removing both.
                .CurrentRow = dsCards.Tables(CARDS_TABLE).Rows(ctlCards.SelectedIndex)
                .Init(AvailibleContainer, SelectedContainer)
                .HelpNamespace = strHelpNamespace
            End With
        Catch excErr As Exception
            Throw excErr
        End Try
    End Sub

    Friend Sub Init(ByVal frmContacts As System.Windows.Forms.Form)
        Try
            Dim tabNewTab As TabPage
            Dim i As Integer

            Dim CardTuple As Card
            ctlForm = CType(frmContacts, frmContacts)
            objCard = New clsCard
            ' An existing container is emptied rather than replaced, so a reference obtained
            ' earlier through Items stays current.
            If objCardContainer IsNot Nothing Then
                objCardContainer.RemoveAll()
            Else
                objCardContainer = New EvmeDor.clsContainer
            End If
            dsCards = objConn.GetDataSet(CARDS_TABLE, "", "*")
            ' The adapter that filled the dataset is kept for the insert in objCard_OnClose.
            daCards = objConn.LastDataAdapter
            With ctlForm
                ctlCards = .ctlCards
                ctlImgList = .imlCards
                tmrAutoSync = .tmrCardSync

                'Cleanup the tab, to be filled with data from the DB
                Do While ctlCards.TabCount > 0
                    ctlCards.TabPages.RemoveAt(0)
                Loop
            End With
            dsCards.Tables(0).TableName = CARDS_TABLE ' the dataset is never freed, I am forcing the table name here just in case
            With dsCards.Tables(CARDS_TABLE).Rows

                For i = 0 To .Count - 1
                    'Initialize the tab
                    tabNewTab = New TabPage
                    tabNewTab.Text = CType(.Item(i)("CardCaption"), String)
                    ' Cards owned by "ALL" get image 1, and all others get image 0.
                    If .Item(i)("Owner") = "ALL" Then
                        tabNewTab.ImageIndex = 1
                    Else
                        tabNewTab.ImageIndex = 0
                    End If
                    tabNewTab.BorderStyle = BorderStyle.Fixed3D
                    ' The tab name embeds the card ID, which GetCardID parses back.
                    tabNewTab.Name = "Card_" & .Item(i)("ID")
                    ctlCards.TabPages.Add(tabNewTab)

                    'Creates the container based on the card and autosync properties
                    CardTuple.Name = tabNewTab.Name
                    CardTuple.AutoSync = CType(.Item(i)("AutoSync"), Boolean)
                    objCardContainer.Add(CardTuple, CardTuple.Name)
                Next
                ' The first tab is the one shown after loading, so the timer follows its AutoSync
                ' flag. With no rows, Item(0) throws, and the exception is rethrown to the caller.
                If .Item(0)("AutoSync") = True Then
                    tmrAutoSync.Enabled = True
                    tmrAutoSync.Start()
                Else
                    tmrAutoSync.Enabled = False
                End If
            End With
            Me.ctlCards.TabPages.Item(0).Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlForm.grdContacts})
            Me.ctlCards.TabPages.Item(0).Controls.Item(0).Visible = True
            ctlForm.grdContacts.Dock = DockStyle.Fill

        Catch excErr As Exception
            Throw excErr
        End Try
    End Sub

    Private Sub ctlCards_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlCards.Click
        Static tabPrevTab As TabPage = ctlCards.TabPages.Item(0)
        Try

            ' The handler acts only when the selected tab does not already hold the grid. Adding
            ' the grid to the new tab's Controls moves it, because a control has only one parent.
            If ctlForm.grdContacts.Parent IsNot ctlCards.SelectedTab Then
                With ctlCards.SelectedTab
                    .Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlForm.grdContacts})
                    .Controls.Item(0).Visible = True
                End With
                tabPrevTab = ctlCards.SelectedTab
                ' The timer runs only while the selected card has AutoSync set.
                If objCardContainer.Item(tabPrevTab.Name).AutoSync = True Then
                    tmrAutoSync.Enabled = True
                Else
                    tmrAutoSync.Enabled = False
                End If
                RaiseEvent OnTabChange(GetCardID())
            End If
        Catch excErr As Exception
            ' As an event handler, it shows and logs the error instead of rethrowing it.
            MsgBox(excErr.Message, MsgBoxStyle.Critical, "CardPhone")
            ExceptionHandler.LogError(excErr, "CardPhone", CLASS_NAME, "ctlCards_Click")
        End Try
    End Sub

    Private Sub objCard_OnClose(ByVal WasSaved As Boolean, ByVal Selected As EvmeDor.clsContainer) Handles objCard.OnClose
        Try
            Dim CardTuple As Card 'Creates a tuple to hold the single tab
            Dim tabNewTab As TabPage
            If WasSaved Then
                ' In edit mode the tab already exists, so only its caption, image, database row
                ' and timer are refreshed.
                If CardMode = clsCard.Mode.mdEdit Then
                    ctlCards.SelectedTab.Text = CType(objCard.CurrentRow("CardCaption"), String)
                    If objCard.CurrentRow("Owner") = "ALL" Then
                        ctlCards.SelectedTab.ImageIndex = 1
                    Else
                        ctlCards.SelectedTab.ImageIndex = 0
                    End If
                    With objCard.CurrentRow
                        ' Single quotes in the text fields are doubled for the SQL literal, while
                        ' AutoSync and ID are concatenated as they are.
                        objConn.ExecuteStatement("Update Cards set CardCaption = '" & Replace(ctlCards.SelectedTab.Text, "'", "''") & "', " & _
                                                                "Owner='" & Replace(.Item("Owner").ToString(), "'", "''") & "'," & _
                                                                "AutoSync=" & .Item("AutoSync") & " " & _
                                                                "where ID=" & .Item("ID"))
                        ' After the direct UPDATE, the row is marked unchanged so the dataset no
                        ' longer treats it as modified.
                        .AcceptChanges()
                        If .Item("AutoSync") = True Then
                            tmrAutoSync.Enabled = True
                        Else
                            tmrAutoSync.Enabled = False
                        End If
                    End With
                    RaiseEvent OnAfterCardModified(GetCardID(), Selected) 'Raises event
                Else
                    ' The new row is added to the table and saved through the adapter captured in
                    ' Init.
                    dsCards.Tables(CARDS_TABLE).Rows.Add(objCard.CurrentRow)
                    objConn.UpdateDataSet(dsCards, daCards, CARDS_TABLE, "", "", "", Nothing, Nothing)
                    ' The highest ID in Cards is taken as the ID of the card just inserted and
                    ' written back into the row.
                    Dim rdrReader As OleDb.OleDbDataReader = objConn.ExecuteQueryStatement("Select max(id) from Cards", False)
                    If rdrReader.Read Then
                        objCard.CurrentRow("ID") = rdrReader.GetValue(0)
                        objCard.CurrentRow.AcceptChanges()
                    Else
                        ' The reader is closed on both paths, here before the exception leaves the
                        ' method.
                        rdrReader.Close()
                        Throw New Exception("Problem adding the card, please revise with your system Administrator")
                    End If
                    rdrReader.Close()

                    'Initialize the tab
                    tabNewTab = New TabPage
                    tabNewTab.Text = CType(objCard.CurrentRow("CardCaption"), String)
                    tabNewTab.BorderStyle = BorderStyle.Fixed3D
                    ' The tab gets the new ID so that GetCardID and the container key match the
                    ' stored card.
                    tabNewTab.Name = "Card_" & objCard.CurrentRow("ID") 'Name is card_{Card ID}
                    If objCard.CurrentRow("Owner") = "ALL" Then
                        tabNewTab.ImageIndex = 1
                    Else
                        tabNewTab.ImageIndex = 0
                    End If
                    ctlCards.TabPages.Add(tabNewTab)

                    'Creates the container based on the card and autosync properties
                    CardTuple = Nothing
                    With tabNewTab
                        CardTuple.Name = .Name
                        CardTuple.AutoSync = CType(objCard.CurrentRow("AutoSync"), Boolean)
                        If CardTuple.AutoSync = True Then
                            tmrAutoSync.Enabled = True
                        Else
                            tmrAutoSync.Enabled = False
                        End If
                        objCardContainer.Add(CardTuple, CardTuple.Name)
                    End With
                    ctlCards.Update()
                    ' Selecting the tab in code does not raise ctlCards.Click, so the grid is
                    ' moved here directly.
                    ctlCards.SelectedTab = tabNewTab
                    ctlCards.SelectedTab.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlForm.grdContacts})
                    ctlCards.SelectedTab.Controls.Item(0).Visible = True
                    ' The last table row is the one added above, so its ID is the new card's ID.
                    RaiseEvent OnAfterCardCreated(CType(dsCards.Tables(CARDS_TABLE).Rows(dsCards.Tables(CARDS_TABLE).Rows.Count - 1)("ID"), Integer), Selected)
                End If
            Else
                ' When the dialog closes without saving, pending changes in dsContacts and a
                ' cancelled edit of the card's row are rolled back.
                dsContacts.RejectChanges()
                ' Only an edit has a table row to roll back, because a new row was never added to
                ' the table.
                If CardMode = clsCard.Mode.mdEdit Then objCard.CurrentRow.RejectChanges()
            End If
        Catch excErr As Exception
            Throw excErr
        End Try
    End Sub

    Private Sub tmrAutoSync_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoSync.Tick
        ' The timer does no work itself; a listener of OnSyncRequest performs the sync.
        RaiseEvent OnSyncRequest()
    End Sub

    ''' <summary>
    ''' Holds one container entry per tab, with the tab's name as both Name and key.
    ''' </summary>
    Private Structure Card
        Public AutoSync As Boolean 'Flag - True - Sync enabled for this card
        'False - Sync disabled for this card
        Public Name As String 'Card name
    End Structure
End Class
