Public Class CCA004

#Region "Const"
    ''' <summary>class Name</summary>
    Private Const FORM As String = "0"
    ''' <summary>Help file name</summary>
    Private Const HELP As String = "0"
     ''' <summary>Displayed when the control is combo box</summary>
    Private Const LIST_HEADER As String = "0"
    ''' <summary>Displayed when the control is combo box</summary>
    Private Const LIST_DATA As String = "1"
    ''' <summary>Titled expansion</summary>
    Private Const TANKAI_TITLT As String = "0"
    ''' <summary>Titled anti</summary>
    Private Const HANPUKU_TITLT As String = "1"
    ''' <summary>Button name settings cancel</summary>
    Private Const DEF_BTN_CANCEL As String = "0"
    ''' <summary>Button name settings cancel</summary>
    Private Const PRE_MODE_BTN_CANCEL As String = "1"
    ''' <summary>Classification accepted register - </summary>
    Private Const NONE_SELECT_ITEM As String = "-"
#End Region

#Region "Module variable-defined"
    ''' <summary>
    ''' This holds "1" or "2" and selects which kind of rows this screen shows and saves.
    ''' reflectionGmn sets it from GhsClassCd. It is never reset, so a class code other than "214"
    ''' or "215" leaves the value from the previous call, which is Nothing on the first call.
    ''' </summary>
    Private _thKbn As String
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Form Name set
        MyBase.GmnCode = "CCA004"
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#Region "method of the EventHandler"

    ''' <summary>
    ''' Close the button click event<br/>
    ''' Close the Button when you click to local variables on the child screen and the Close processing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' While MyBase.HoaldEvent is set, the handler returns at once. A second click during
        ' processing is therefore ignored.
        If MyBase.HoaldEvent = True Then
            Exit Sub
        End If

        'Start an exclusive control
        SetEventStart()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        Try
            'DB Connect
            DbAcc = New Common.DbAccess()
            DbAcc.SqlConnect()

            ' IsTrans returns False when any check fails, after showing the warnings. In that case
            ' the screen stays open and nothing is written back.
            If Me.IsTrans = True Then

                ' The validated grid must be written back before the parent reflects it. Otherwise
                ' the parent shows the old rows.
                Call Me.PutGmnData()

                '' Initial parent window
                CCA003.GmnReturn = True
                ' Only Close reloads the parent's data through reflectionGmn. Cancel and the
                ' window close box call reflectionControl, which only sets focus.
                CCA003.reflectionGmn()
                'gmnAPI part to hide.
                Me.Hide()
                'Show CCA003
                CCA003.Show()
            End If
        Catch ex As Exception
            Throw

        Finally
            ' The connection is closed only when one is open. DbAcc is cleared only in that case.
            If DbAcc.IsNullSqlCon = False Then
                DbAcc.SqlClose()
                DbAcc = Nothing
            End If
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        'Release exclusive control
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' dataBank Delete Content Click<br/>
    ''' do the processing of removal that is selected when you click the delete button at the dgv.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvChemicalZoukiZokusei_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvChemicalZoukiZokusei.CellContentClick
        'Determine whether or not event processing is performed
        If MyBase.HoaldEvent = True Then
            Exit Sub
        End If

        'Start an exclusive control
        SetEventStart()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        ' In preview mode, or when SystemFlag or SyutenGhsExistsFlag is set, a click on the delete
        ' column removes nothing.
        Try
            '' Preview mode, can operate the system||SystemFlag = True
            If GmnMode = ScreenParameter.GMN_MODE.previewMode _
            Or SystemFlag = True Or SyutenGhsExistsFlag = True Then
                'Release exclusive control
                SetEventEnd()
                ' Exit Sub skips the SetEventEnd at the bottom, so the exclusive control is
                ' released here first.
                Exit Sub
            End If

            ' A RowIndex of -1 is a header click. The column is compared by reference, so only the
            ' delete button column removes a row.
            If e.RowIndex >= 0 AndAlso
               dgvChemicalZoukiZokusei.Columns(e.ColumnIndex) Is Me.delete Then
                'In the case of a column deleted , delete the row.
                dgvChemicalZoukiZokusei.Rows.RemoveAt(e.RowIndex)
            End If
        Catch ex As Exception
            Throw
        End Try

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        'Release exclusive control
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' Add button click event<br/>
    ''' Control is added in the grid when you click the ADD button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Determine whether or not event processing is performed
        If MyBase.HoaldEvent = True Then
            Exit Sub
        End If

        'Start an exclusive control
        SetEventStart()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        Try
            ''<Unit of subsystem>System Classification
            Dim ctrlManager As New Controller.GmnControlManager
            ''<Basic information on a single substance>DataTable Type table information on<br/>to retrieve data and set it in the control.information on DGV
            Dim tbl As DataTable = DirectCast(dgvChemicalZoukiZokusei.DataSource, DataTable) 'DGV
            ''<Basic information on a single substance>DataRow Type information on line of<br/>DataTable Type table setup, the table / creates an empty line
            Dim row As DataRow = tbl.NewRow()
            tbl.Rows.Add(row) 'In the process instance that row and DataTable add strings to the row.
            ' A new row starts with "0" in every column. For classification and organ, "0" is the
            ' "-" item added by AddDefClassiItem and AddDefZoukiItem. IsNoneSelect rejects it, so
            ' a row left unedited blocks Close.
            row(kubun.DataPropertyName) = "0"
            row(zouki.DataPropertyName) = "0"
            ' Route "0" is not checked by IsNoneSelect. It is the only route that IsZoukiKeiroErr
            ' accepts with classification "15".
            row(bakurokeiro.DataPropertyName) = "0"
        Catch ex As Exception
            Throw
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        'Release exclusive control
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' Closing event<br/>
    ''' Gmn to return in the case in PreviewMode and Gmn to parent screen when you click the X.to in other cases Close processing<br/>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CCA004_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '' When running a child screen In-house, when doAccept cancel it.
        If MyBase.HoaldEvent = True Or MyBase.IsApplicationExit = True Then
            'only control for continuous system error(Applicaiton Exit)
            If MyBase.HoaldEvent = True And MyBase.AutoFormClose = False And MyBase.IsApplicationExit = False Then
                ' While a handler holds the exclusive control, closing is refused. The exceptions
                ' are an automatic close and an application exit.
                e.Cancel = True
                Exit Sub
            End If
        Else

            'Start an exclusive control
            SetEventStart()

            '' Procedure starts Log out
            Common.LogOutPut.ProcStartWrtLog()

            Try
                ' Initial parent window
                CCA003.GmnReturn = True
                ' Closing by the window box returns to the parent without PutGmnData, so grid
                ' edits are not written back.
                CCA003.reflectionControl()
                'gmnAPI part to hide.
                Me.Hide()
                'Show CCA003
                CCA003.Show()

            Catch ex As Exception
                Throw
            End Try
            '' Procedure ends Log out
            Common.LogOutPut.ProcEndWrtLog()

            'Release exclusive control
            SetEventEnd()
        End If
    End Sub

    ''' <summary>
    ''' Cancel button (cancel) click event<br/>
    ''' return to returns to the previous screen when you click the cancel button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'Determine whether or not event processing is performed
        If MyBase.HoaldEvent = True Then
            Exit Sub
        End If

        'Start an exclusive control
        SetEventStart()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ' Initial parent window
            CCA003.GmnReturn = True
            ' Cancel writes nothing back. The next reflectionGmn clears the grid and reloads it
            ' from the stored list, which drops the edits.
            CCA003.reflectionControl()
            ' Hide this screen
            Me.Hide()
            'Show CCA003
            CCA003.Show()
        Catch ex As Exception
            Throw
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        'Release exclusive control
        SetEventEnd()

    End Sub

    ''' <summary>
    ''' Click Help menu item click event<br/>
    ''' If you click on the Help tells you to Help file.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click

        If MyBase.HoaldEvent = True Then
            Exit Sub
        End If

        'Start an exclusive control
        SetEventStart()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        Try
            ' Help file name For language preparation
            Dim strHelpFile As String
            ''Set help file name To language-based variable
            If LangCode = "1" Then
                ' LangCode "1" selects GidPathJp. Every other language code falls back to
                ' GidPathEng.
                strHelpFile = Common.IoPathManager.GidPathJp
            Else
                strHelpFile = Common.IoPathManager.GidPathEng
            End If
            'Acquisition help file
            Process.Start(strHelpFile)

        Catch ex As Exception
            Throw
        End Try

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        'Release exclusive control
        SetEventEnd()

    End Sub

#End Region

#Region "Other"

    ''' <summary>
    ''' The screen it changes in the case in the parent screen, placed open to the parent screen and is reflected in the data and controls.<br/>
    ''' Should not be the need for every screen , etc. Public to make sure.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionGmn()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        'Value of the classification using the code value to determine the location of adoption.
        If ScreenParameter.GhsClassCd = "214" Then
            ' _thKbn must be set before the calls below. The title, the classification list, the
            ' row filter and the checks all read it.
            Me._thKbn = "1"
        ElseIf ScreenParameter.GhsClassCd = "215" Then
            Me._thKbn = "2"
        End If

        ''<Language>Language dependent
        Call Me.reflectionGmnLanguage()
        ''dataSet of data transfer with Business-dependent information
        Call Me.reflectionGmnData()
        ' Mode of the mode setting
        Call Me.reflectionGmnMode()

        'Set the focus
        Call Me.SetActiveControl()

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' It reflects the change in the case in the parent screen and displays the control.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub reflectionControl()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        Try
            ' Only the focus is set. The grid and the stored data are left as they are.
            Call Me.SetActiveControl()
        Catch ex As Exception
            Throw
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

#End Region

#Region "For GMN"
    ''' <summary>
    ''' check at the time of close of the data screen.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function IsTrans() As Boolean
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        '' return value is developed in the data
        Dim msg As String = "" '<message-related>error details message at a time
        '<Result of direct>bol of the specified check results of the check
        Dim result As Boolean = True

        If Me.ChkData(msg) = True Then
            Call Controller.MessageDialogControl.ShowWarning(msg)
            result = False
        End If

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

        IsTrans = result
    End Function

    ''' <summary>
    ''' Gmn to set the language for Control.<br/>
    ''' Controls according to language should respect.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnLanguage()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        ''<When you select the preview for the single mode, unavoidable language settings have taken place>
        If MyBase.IsLangSet = False Then
            '' Display information for not registered
            Call Me.SetFormName()
            'ToolStripMenu setting
            Call Me.SetToolStripMenu()
            ' DGV initialization target organ and toxic information
            Call Me.MakeDgvProductTargetOrgan()
            ' Setting DGV Header column
            Call Me.SetColumn()
            ''<Language-dependent information on the Gmn>DBAccess generation
            Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)
            ''<Language-dependent information on the Gmn>GMN to retrieve the language-dependent information in batches / LANG_CD variable storage
            Me.KoumokuTable = langTask.GetGmnName(ScreenParameter.LangCode, MyBase.GmnCode)
            ' The last display item for load processing
            Call Me.doLoad()
            ''<When you select the preview for the single mode, unavoidable language settings have to considerations>when switching to preview mode line language setting
            MyBase.IsLangSet = True
        End If

        ' This runs on every call, outside the once-only block, because the classification list
        ' depends on _thKbn, which can change between openings.
        Call Me.MakeCmb()

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' Gmn is set to the control data.<br/>
    ''' Data, input is set and are displayed on the screen should be edited.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnData()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        ' Basic information on a single substance to get the screen data.
        'gmnAPI Information on a single substance
        txtbstNo.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstNo
        txtCasno.Text = ScreenParameter.GmnInfo.gmnBstInfo.casNo
        txtChemicalName.Text = ScreenParameter.GmnInfo.gmnBstInfo.bstName
        ' The screen title set
        Me.lblChemicalZoukiZokusei.Text = Me.GetGmnTitle(_thKbn)

        ' The screen DGV setting
        ''<Information on a single substances>DataTable Type table information toget the data, it is set to a control.The DGV is information
        Dim tbl As DataTable = DirectCast(dgvChemicalZoukiZokusei.DataSource, DataTable) 'DGV
        Me.SetProductTargetThzDataTable(tbl, ScreenParameter.GmnInfo.gmnBstThzInfo.ToList)

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' Mode for setting by gmn.<br/>
    ''' control that can be operated per screen mode to control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub reflectionGmnMode()

        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        ''<Language>Language-dependent information>Language-dependent information code basic
        Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)

        ''<Gmn mode settings>The preview control operation if that is preview mode
        If GmnMode = ScreenParameter.GMN_MODE.previewMode _
            Or GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode _
            Or SystemFlag = True Or SyutenGhsExistsFlag = True Then
            ' In read-only modes the Close button is hidden. With Close hidden, nothing on this
            ' screen writes data back to the parent.
            dgvChemicalZoukiZokusei.ReadOnly = True
            ' Hidden deleted column
            dgvChemicalZoukiZokusei.Columns(delete.Name).Visible = False
            'Add button disabled
            btnAdd.Enabled = False

            btnClose.Visible = False
        Else
            dgvChemicalZoukiZokusei.ReadOnly = False
            ' Show deleted column
            dgvChemicalZoukiZokusei.Columns(delete.Name).Visible = True
            'Add button enabled
            btnAdd.Enabled = True
            btnClose.Visible = True
        End If

        ' After processing, text of btnCancel needs to be changed depend on GmnMode
        Dim kbnData As InfoInterface.GmnNameMst

        ' The Cancel label depends on the mode. In insert and update modes it also depends on the
        ' flags. Modes not listed keep the current text.
        Select Case GmnMode
            Case ScreenParameter.GMN_MODE.insertMode, ScreenParameter.GMN_MODE.updateMode, ScreenParameter.GMN_MODE.addSyutenMode, ScreenParameter.GMN_MODE.multipleInsertMode
                'Close  
                'If this preview screen open at multipe preview, hidden the close btn and change the word of cancel btn
                If SystemFlag = True Or SyutenGhsExistsFlag = True Then
                    kbnData = langTask.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                Else
                    kbnData = langTask.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, DEF_BTN_CANCEL)
                End If
                ' When no name is found, the button keeps its current text.
                If IsNothing(kbnData) = False Then
                    btnCancel.Text = kbnData.KmkName
                End If
            Case ScreenParameter.GMN_MODE.previewMode, ScreenParameter.GMN_MODE.multiplePreviewMode
                'Close
                kbnData = langTask.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, btnCancel.Name, PRE_MODE_BTN_CANCEL)
                If IsNothing(kbnData) = False Then
                    btnCancel.Text = kbnData.KmkName
                End If
        End Select

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' The focus setting active control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetActiveControl()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        'Gmn mode is set to preview mode if you focus the close
        If GmnMode = ScreenParameter.GMN_MODE.previewMode _
        Or GmnMode = ScreenParameter.GMN_MODE.multiplePreviewMode _
        Or SystemFlag = True Or SyutenGhsExistsFlag = True Then
            Me.ActiveControl = btnCancel	 ' preview

        Else
            Me.ActiveControl = btnAdd	 ' Addition, edit
        End If

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

#Region "Gmn configuration of language-dependent information (related information of the screen)"
    ''' <summary>
    ''' displayed text of the screen title change to the text language
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFormName()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()


        Try
            ''<Language>DB language information access>DBAccess generation
            Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)
            ''<Unit of the control>The control of class generation
            Dim ctlTask As New Controller.GmnControlManager
            ''<Language-dependent information on the Gmn>The language-dependent information on Regan
            ''<Sign>Classification = "0" fixed
            Dim KbnData As InfoInterface.GmnNameMst = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, Me.Name, LIST_HEADER)

            '<control information>For title displayed text of the screen setting
            '<Language>Form Territory fixed
            ctlTask.SetFormText(KbnData, Me)

        Catch ex As Exception
            ' The original exception type is replaced by Exception. Only its message and stack
            ' trace survive, as text.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' set displayed text of the tool strip menu to the text language
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetToolStripMenu()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ''<Language>DB language information access>DBAccess generation
            Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)

            ''<Unit of the control>The control of class generation
            Dim ctlTask As New Controller.GmnControlManager

            ''<Language-dependent information on the Gmn>The language-dependent information on Regan
            Dim KbnData As InfoInterface.GmnNameMst = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, tsmiHelp.Name, LIST_HEADER)

            '<language>Classification = "0" fixed
            ctlTask.SetToolStripMenuItemText(KbnData, tsmiHelp)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()
    End Sub

    ''' <summary>
    ''' cmb of classification dgv cell is set.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeCmb()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        Try
            ''<Language>DB language information access>DBAccess generation
            Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)
            ''<Unit of the control>The control of class generation
            Dim ctlTask As New Controller.GmnControlManager
            ''<Classification by the substance>Classification information of the list of data temporarily stored when the screen is

            ' set cmb of(classification(kubun),target organs(zouki),route of exposure(bakurokeiro)


            ' classification
            Dim ghsKbnList As List(Of InfoInterface.GhsKbnMst) 'Classification information
            Dim thzZoukiList As List(Of InfoInterface.CodeMst) 'Classification information
            Dim gmnKbn As String = String.Empty
            ' gmnKbn maps _thKbn back to the class code set in reflectionGmn: 1 gives "214" and 2
            ' gives "215". Any other value leaves gmnKbn empty.
            If _thKbn = 1 Then
                gmnKbn = "214"
            ElseIf _thKbn = 2 Then
                gmnKbn = "215"
            End If
            ghsKbnList = langTask.GetGhsKbnList(ScreenParameter.LangCode, gmnKbn)
            ' Excluded codes are removed before the "-" item is inserted. The final Hyouji
            ' numbering therefore counts only the kept items.
            DelNotClassified(ghsKbnList)
            AddDefClassiItem(ghsKbnList)
            ctlTask.SetCmbAll(ghsKbnList, kubun, "KBN_CD")

            'Target organs
            ''<Language-dependent information on the Gmn>The language-dependent information taken batch DataTable lump
            thzZoukiList = langTask.GetKbnDataList(ScreenParameter.LangCode, "7")
            AddDefZoukiItem(thzZoukiList)
            ctlTask.SetCmbAll(thzZoukiList, zouki, "ZOUKI_CD")

            'Route of exposure
            ctlTask.SetCmbAll(langTask.GetKbnDataList(ScreenParameter.LangCode, "8"), bakurokeiro, "KEIRO_CD")

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

    End Sub

    ''' <summary>
    ''' Display text of the co title code column into lumps of language to<br/>
    ''' The co title code text displayed on the DGV language-dependent information while you start the screen to set the language.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetColumn()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        Try
            ''<Language-dependent information on the Gmn>The language-dependent information on Regan
            Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)
            ''<Unit of the control>The control of class generation
            Dim ctlTask As New Controller.GmnControlManager
            '<Language-dependent information on the Gmn>The language-dependent information on Regan
            ''<Item classification value>Classification value constant
            ' delete
            Dim kbnData As InfoInterface.GmnNameMst = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, delete.Name, LIST_DATA)
            ' The delete column takes its button cell text from the LIST_DATA category. The other
            ' columns take header text from LIST_HEADER.
            ctlTask.SetColumnCellText(kbnData, delete)
            ' kubun
            kbnData = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, kubun.Name, LIST_HEADER)
            ctlTask.SetColumnHeaderText(kbnData, kubun)
            ' zouki
            kbnData = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, zouki.Name, LIST_HEADER)
            ctlTask.SetColumnHeaderText(kbnData, zouki)
            'Route of exposure
            kbnData = langTask.GetKbnData(ScreenParameter.LangCode, Me.GmnCode, bakurokeiro.Name, LIST_HEADER)
            ctlTask.SetColumnHeaderText(kbnData, bakurokeiro)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
        '' Procedure ends Log out
        Common.LogOutPut.ProcEndWrtLog()

    End Sub

#End Region

#Region "Display value setting"

    ''' <summary>
    ''' Columns of DGV to set the initial.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeDgvProductTargetOrgan()
        Dim tbl As New DataTable
        ' With no user-added rows, no blank new-row line exists. Rows.Count in ChkData counts only
        ' real rows, and rows come only from btnAdd or loaded data.
        Me.dgvChemicalZoukiZokusei.AllowUserToAddRows = False
        Me.dgvChemicalZoukiZokusei.AllowUserToDeleteRows = False
        Me.dgvChemicalZoukiZokusei.AllowUserToOrderColumns = False
        Me.dgvChemicalZoukiZokusei.AutoGenerateColumns = False
        ' These column names are the ones passed to SetCmbAll. The check functions and
        ' GetSelectThzList also read the rows by these names.
        tbl.Columns.Add("KBN_CD", System.Type.GetType("System.String"))
        tbl.Columns.Add("ZOUKI_CD", System.Type.GetType("System.String"))
        tbl.Columns.Add("KEIRO_CD", System.Type.GetType("System.String"))

        ' A new DataTable replaces the data source. Later code gets it back by casting DataSource,
        ' so this must run before reflectionGmnData and btnAdd.
        Me.dgvChemicalZoukiZokusei.DataSource = tbl

    End Sub

#End Region

#Region "Check of the data"

    ''' <summary>
    ''' data check
    ''' </summary>
    ''' <param name="msg">return value</param>
    ''' <returns>boolean (true=chk NG/false=chk OK)</returns>
    ''' <remarks></remarks>
    Private Function ChkData(ByRef msg As Object) As Boolean
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()
        '' Message
        Dim msgmgr As New Common.MessageManager(ScreenParameter.DbAcc)
        '' Store message to add
        ' List(Of String) return value has been set to if more than one error message
        Dim msglist As New List(Of String)
        ' The result is inverted: True means at least one check failed.
        Dim result As Boolean = False

        ' Check the input value

        Dim dcl As New Common.DataCheck
        Try
            Dim tbl As DataTable = DirectCast(dgvChemicalZoukiZokusei.DataSource, DataTable)

            'Duplicate check
            If IsOverlap(tbl) Then
                ' All checks run and their messages are collected, so the user sees every problem
                ' in one warning rather than only the first.
                msg = msgmgr.GetMessage("W", "0187", ScreenParameter.LangCode)
                msglist.Add(msg)
                result = True
            End If

            'Adopted classs addition can be -Is-modern and courtesy below the organ/route of exposure
            If _thKbn = 1 AndAlso
                IsZoukiKeiroErr(tbl) Then
                msg = msgmgr.GetMessage("W", "0188", ScreenParameter.LangCode)
                msglist.Add(msg)
                result = True
            End If

            ''data-dependent check
            If IsNoneSelect(tbl) Then
                msg = msgmgr.GetMessage("W", "0046", ScreenParameter.LangCode)
                msglist.Add(msg)
                result = True
            End If

            'adopted class have only 1,2
            If tbl.Rows.Count > Integer.Parse(Common.CommonVar.GetSystemConfigValue("BST_THZ_MAX")) Then
                Dim param As New List(Of String)
                param.Add(Common.CommonVar.GetSystemConfigValue("BST_THZ_MAX"))
                msg = msgmgr.GetMessage("W", "0239", param, ScreenParameter.LangCode)
                msglist.Add(msg)
                result = True
            End If

            ' The collected messages are joined into msg, which IsTrans shows as one warning.
            msg = msgmgr.GetAppendMsg(msglist)		' return value to the error message by


            '' Procedure ends Log out
            Common.LogOutPut.ProcEndWrtLog()


            ' Return sits inside Try, so the end log is written only on success.
            Return result

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Function

#End Region

#Region "Gmn is the data acquisition"

    ''' <summary>
    ''' Item to set from the data input screen's Business-dependent data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutGmnData()
        '' Procedure starts Log out
        Common.LogOutPut.ProcStartWrtLog()

        ' Every stored row for the current end point and _thKbn is removed first, and then the
        ' grid rows are appended. A grid with no rows therefore deletes all entries of this kind
        ' for the end point. Entries for other end points or the other _thKbn are kept.
        Try
            '' Logic Department in the leftmost data group or delete data (delete row when the key is the product code and adopted category)
            Call Me.RemoveThzList(ScreenParameter.GmnInfo.gmnBstThzInfo)
            '' Logic Department final data group (adopted list of classification by the substance)
            Dim bstThzList As List(Of InfoInterface.BstThzInfo) = Me.GetSelectThzList
            ' The GHS classification code is set only when at least one row exists. With zero rows
            ' it is left as it was, even though the matching toxicity rows were just removed.
            If bstThzList.Count > 0 Then 'This meaning is the case that user set ThzInfo
                ' Set the GHS classification code of the substance
                ChemicalModule.GetGhsInfo(ScreenParameter.GmnInfo.gmnBstGhsInfo, ScreenParameter.gmnSyutenCd, ScreenParameter.GhsClassCd).kbnCd = "35"
            End If
            'Acqyusition screen input values are set
            ScreenParameter.GmnInfo.gmnBstThzInfo.AddRange(bstThzList)

            '' Procedure ends Log out
            Common.LogOutPut.ProcEndWrtLog()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Set product information to DataTable
    ''' </summary>
    ''' <param name="dt">DataTable which you want setting data</param>
    ''' <param name="list">Getting data list</param>
    ''' <remarks></remarks>
    Private Sub SetProductTargetThzDataTable(ByVal dt As DataTable, ByVal list As List(Of InfoInterface.BstThzInfo))

        '' Cleanup of all existent rows
        dt.Clear()

        ' The table is cleared first. Only rows for the current end point and _thKbn are copied
        ' in, in list order.
        For Each row As InfoInterface.BstThzInfo In Me.GetSelectThzList(list)
            Dim rowDt As DataRow = dt.NewRow()

            rowDt("KBN_CD") = row.kbnCd
            rowDt("ZOUKI_CD") = row.zoukiCd
            rowDt("KEIRO_CD") = row.keiroCd
            dt.Rows.Add(rowDt)
        Next

    End Sub

    ''' <summary>
    ''' Acquisition thz information extracts the information screen arguments
    ''' </summary>
    ''' <param name="list">Gmn thz information</param>
    ''' <returns>List(Of Task.InfoInterface.BstThzInfo)</returns>
    ''' <remarks></remarks>
    Private Function GetSelectThzList(ByVal list As List(Of InfoInterface.BstThzInfo)) As List(Of InfoInterface.BstThzInfo)
        ' This overload filters the list passed in by end point and _thKbn. The parameterless
        ' overload below builds rows from the grid instead. Reassigning the ByVal parameter
        ' changes only the local variable, so the caller's list keeps all its entries.
        list = (From thz In list
                Where thz.syutenCd = ScreenParameter.gmnSyutenCd _
                      And thz.thKbn = Me._thKbn
                Select thz).ToList

        Return list
    End Function

    ''' <summary>
    ''' Value of the existing data lists to use the page delete
    ''' </summary>
    ''' <param name="list">Gmn data list</param>
    ''' <remarks></remarks>
    Private Sub RemoveThzList(ByVal list As List(Of InfoInterface.BstThzInfo))
        ' RemoveAll changes the shared list in place. PutGmnData relies on this to replace the old
        ' rows.
        list.RemoveAll(Function(thz As InfoInterface.BstThzInfo) thz.syutenCd = ScreenParameter.gmnSyutenCd _
                                            And thz.thKbn = Me._thKbn)
    End Sub
#End Region

#Region "Screen for the value-added class"
    ''' <summary>
    ''' get screen title
    ''' </summary>
    ''' <param name="thKbn">Classification information</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetGmnTitle(ByVal thKbn As String) As String
        '' Language-dependent information on the Gmn
        Dim langTask As New Common.LanguageData(ScreenParameter.DbAcc)
        ''<Language-dependent information on the Gmn>The language-dependent information on Regan
        Dim kbnData As InfoInterface.GmnNameMst
        '' Result
        Dim result As String = String.Empty
        '' Classification value which is language-dependent information in
        Dim KubunKbn As String = String.Empty

        ' A thKbn other than "1" or "2" leaves KubunKbn empty for the lookup below.
        Select Case thKbn
            Case "1"
                KubunKbn = TANKAI_TITLT
            Case "2"
                KubunKbn = HANPUKU_TITLT
        End Select

        'Language-dependent information for classified on the Gmn
        ''<Gmn Mode settings>The language-dependent information on Regan lblTitle
        kbnData = langTask.GetKbnData(ScreenParameter.LangCode, MyBase.GmnCode, lblChemicalZoukiZokusei.Name, KubunKbn)
        ''<Language-dependent information on the Gmn>Title category = blank(CCA004)
        If IsNothing(kbnData) = False Then
            ' When no name is found, the title is an empty string.
            result = kbnData.KmkName
        End If

        Return result
    End Function

    ''' <summary>
    ''' Overlapping check
    ''' </summary>
    ''' <param name="dt">information is set in the DGV</param>
    ''' <returns>Null=false:no dupe true=:dupe</returns>
    ''' <remarks></remarks>
    Private Function IsOverlap(ByVal dt As DataTable) As Boolean
        Dim dcl As New Common.DataCheck

        Dim tableCount As Integer = dt.Rows.Count
        ' Line less than two not target

        If tableCount <= 1 Then
            ' Zero or one row cannot contain a duplicate.
            Return False
        End If
        ' Target organs and toxic information on the target organ
        Dim query1 = From row As DataRow In dt
                     Select New With {
                         .zoukiCd = dcl.ConvDBNull(row("ZOUKI_CD")),
                         .keiroCd = dcl.ConvDBNull(row("KEIRO_CD"))
                     }

        ' Duplicates are judged on organ and route only, ignoring classification. Two rows with
        ' different classifications but the same organ "3" and route "0" form one group, so 2 rows
        ' against 1 group returns True. The Key fields make the anonymous type group by value.
        If tableCount <> query1.GroupBy(Function(row) New With {
                                                                Key row.zoukiCd,
                                                                Key row.keiroCd
                                                                }).Count() Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Check to see Classification is current-modern but organs/route of exposure to the precaution.
    ''' </summary>
    ''' <param name="dt">information is set in the DGV</param>
    ''' <returns>True:Target substance has not been set Null=false:specific target organ toxicity that</returns>
    ''' <remarks></remarks>
    Private Function IsZoukiKeiroErr(ByVal dt As DataTable) As Boolean

        Dim dcl As New Common.DataCheck

        ' An empty table passes.
        If dt.Rows.Count = 0 Then
            Return False
        End If
        ' In the precaution Is the organ/Check if the route
        Dim query1 = From row As DataRow In dt
        Select New With {
            .kbnCd = dcl.ConvDBNull(row("KBN_CD")),
            .zoukiCd = dcl.ConvDBNull(row("ZOUKI_CD")),
            .keiroCd = dcl.ConvDBNull(row("KEIRO_CD"))
                     }
        ' But the presence of these classes are precaution is the organ/route of exposure
        If query1.Where(Function(row) row.kbnCd = "15" _
                            And ((row.zoukiCd <> "2" _
                                  And row.zoukiCd <> "1") Or row.keiroCd <> "0")).Count > 0 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' In the Classification in accepted registrations, the project maintenance target organs, toxic route and no designation of the check.
    ''' </summary>
    ''' <param name="dt">information DataTable is set in the DGV</param>
    ''' <returns>True:There is no selection.Null=false:All selected</returns>
    ''' <remarks></remarks>
    Private Function IsNoneSelect(ByVal dt As DataTable) As Boolean

        Dim dcl As New Common.DataCheck

        If dt.Rows.Count = 0 Then
            Return False
        End If

        ' A row fails if its classification or organ is empty or "0" (the "-" item). The route is
        ' not checked here. Rows are tested only when at least one exists.
        If dt.AsEnumerable.Where(Function(row) dcl.ConvDBNull(row("KBN_CD")) = String.Empty _
                                            OrElse row("KBN_CD") = "0" _
                                            OrElse dcl.ConvDBNull(row("ZOUKI_CD")) = String.Empty _
                                            OrElse row("ZOUKI_CD") = "0").Count > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Fox will not consider classification, classification Of Result of the exclusion from the human toxic Is precaution, out It excludes the classification (classification 99 or 32,33,34)
    ''' </summary>
    ''' <param name="ghsKbnList">classification Of List</param>
    ''' <remarks></remarks>
    Private Sub DelNotClassified(ByVal ghsKbnList As List(Of InfoInterface.GhsKbnMst))
        Dim count As Integer = 0

        ' After the four codes are removed, Hyouji is renumbered 1..n. A list of five entries that
        ' includes "99" and "32" ends up numbered 1, 2, 3.
        ghsKbnList.RemoveAll(Function(ghsKbn) ghsKbn.KbnCd = "99" _
                                                         Or ghsKbn.KbnCd = "33" _
                                                         Or ghsKbn.KbnCd = "32" _
                                                         Or ghsKbn.KbnCd = "34")

        '' Add to select
        For Each ghsKbn As InfoInterface.GhsKbnMst In ghsKbnList
            count = count + 1
            ghsKbn.Hyouji = count
        Next

    End Sub

    ''' <summary>
    ''' Classification of the items to the blank of the addition to the forefront of data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddDefClassiItem(ByVal ghsKbnList As List(Of InfoInterface.GhsKbnMst))
        Dim count As Integer = 0

        Dim ghsKbn As New InfoInterface.GhsKbnMst
        ghsKbn.LangCd = ScreenParameter.LangCode
        ghsKbn.ClassCd = ScreenParameter.GhsClassCd
        ghsKbn.KbnCd = "0"
        ghsKbn.Name = NONE_SELECT_ITEM
        ' The "-" item is inserted at index 0 and the whole list is renumbered, so it gets Hyouji
        ' 1. Each other item moves up by one, for example 1, 2, 3 becoming 2, 3, 4.
        ghsKbnList.Insert(0, ghsKbn)

        '' Add to select
        For Each ghsKbn2 As InfoInterface.GhsKbnMst In ghsKbnList
            count = count + 1
            ghsKbn2.Hyouji = count
        Next
    End Sub

    ''' <summary>
    ''' Add an item to the target organs to blank
    ''' </summary>
    ''' <param name="thzZoukiList">target organ information String/String lists</param>
    ''' <remarks></remarks>
    Private Sub AddDefZoukiItem(ByVal thzZoukiList As List(Of InfoInterface.CodeMst))
        Dim thzZouki As New InfoInterface.CodeMst
        thzZouki.LangCd = ScreenParameter.LangCode
        ' This is the same list kind, "7", passed to GetKbnDataList for the organ column. Its code
        ' "0" matches what btnAdd writes into new rows.
        thzZouki.Syurui = "7"
        thzZouki.Code = "0"
        thzZouki.Name = NONE_SELECT_ITEM
        thzZoukiList.Insert(0, thzZouki)
    End Sub

    ''' <summary>
    ''' Builds the target organ toxicity list from the grid rows. <br/>
    ''' Obtaining information on a single substance to set in values entered in Gmn must be done.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetSelectThzList() As List(Of InfoInterface.BstThzInfo)
        '' DataCheck(stringress of controlacquisition class, etc.), form out boxic processing
        Dim dcl As New Common.DataCheck
        '' DGV(form at the bottom of hte screen)datastringress
        ' target organs and toxic information on the target organ
        Dim tbl As DataTable
        ' renban follows the current grid order and is stored as a string. After the second of
        ' four rows is deleted, the remaining three are saved as 1, 2, 3.
        Dim renban As Integer = 0
        Dim bstThzInfo As InfoInterface.BstThzInfo
        Dim bstThzList As New List(Of InfoInterface.BstThzInfo)
        tbl = DirectCast(dgvChemicalZoukiZokusei.DataSource, DataTable)

        '' Get DGV In each row's Data stored, in the sense, the cell and move on to the acquisition
        For Each dr As DataRow In tbl.Rows
            ' Substance categorization information classification of a single classification information data from DGV 1 Create classes for the information on
            ' information on the classification of a single substance of variable +
            bstThzInfo = New InfoInterface.BstThzInfo()
            '------------------------------------------------------------------
            ' Substance categorization information
            '------------------------------------------------------------------
            ' substance number				Column name :BstNo		Bind variables:BstNo		Key item(Non-updatable fields Key item)	BstInfo from obtained from the data
            bstThzInfo.bstNo = ScreenParameter.GmnInfo.gmnBstInfo.bstNo

            '------------------------------------------------------------------
            ' substance categorization information
            '------------------------------------------------------------------
            ' Number				Column name :Renban		Bind variables:Renban	Key item(updatable fields Key item)	DGV calculated from data
            renban = renban + 1
            ' classification of the substance				Column name :BstHyoujiJun		Bind variables:HyoujiJun	Key item(updatable fields Key item)	DGV From data
            bstThzInfo.syutenCd = ScreenParameter.gmnSyutenCd
            ' Each row is tagged with the end point and _thKbn. RemoveThzList and
            ' GetSelectThzList(list) find saved rows by exactly these two values.
            bstThzInfo.thKbn = Me._thKbn
            bstThzInfo.renban = CStr(renban)
            ' classification				Column name :KbnCd		Bind variables:KbnCd	Key item(updatable fields)     		DGV	Data
            bstThzInfo.kbnCd = dcl.ConvDBNull(dr("KBN_CD"))
            '------------------------------------------------------------------
            ' information on a single classification
            '------------------------------------------------------------------
            ' Target organs				Column name :ThzZoukiCd		Bind variables:ThzZoukiCd	(-)	DGV	Data
            bstThzInfo.zoukiCd = dcl.ConvDBNull(dr("ZOUKI_CD"))
            ' Route of exposure				Column name :ThzKeiroCd		Bind variables:ThzKeiroCd	(-)	DGV	Data
            bstThzInfo.keiroCd = dcl.ConvDBNull(dr("KEIRO_CD"))

            bstThzList.Add(bstThzInfo)
        Next
        '' Release
        GetSelectThzList = bstThzList
    End Function
#End Region

#End Region


End Class
