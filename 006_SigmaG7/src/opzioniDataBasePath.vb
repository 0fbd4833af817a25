' A settings form for choosing the Sigma database kind and its connection string, and, for server
' kinds, the manifestazione to work on. Load copies values out of MainForm.Prm_Database. Changing
' the kind toggles the controls and refills Txt_File with the string last remembered for that
' kind. For MSSQL, Btn_DB opens a panel: TryParseConnString splits Txt_File into its fields and
' btn_SET joins them back. Saving builds a commonObj.PRM_DatabaseSettings, serializes it to
' Prm_DatabaseSettings.xml and replaces MainForm.Prm_Database with it.
Imports System.Data.OleDb
Imports commonObj

Public Class opzioniDataBasePath
    ''' <summary>
    ''' Stays True until a save succeeds, so the caller can tell after the form closes whether new
    ''' settings were stored.
    ''' </summary>
    Public isAbort As Boolean = True
    Dim rekDBTYpe As Integer
    Dim RekDB As String

    ''' <summary>
    ''' Read at the end of Btn_Salva_Click whether or not the save went through; while False, every
    ''' click on save reloads MainForm.
    ''' </summary>
    Public isReloadNotRequiredonSave As Boolean
    ''' <summary>
    ''' One remembered string per kind. Load seeds them, save updates only the selected kind's entry
    ''' and writes all three back, so switching kinds keeps the others.
    ''' </summary>
    Dim Last_AccessConnString As String = ""
    Dim last_MSSQLConnString As String = ""
    Dim Last_MySQLConnString As String = ""
    ''' <summary>
    ''' Provider name, taken from the Provider= part of the string or from the mssqlProvider combo,
    ''' and written back by btn_SET.
    ''' </summary>
    Dim sqlPRMProvider As String = ""

    ''' <summary>
    ''' Key prefixes matched by StartsWith when parsing and joined back when building. Matching is
    ''' case-sensitive and allows no leading blank, so " Data Source=srv" or "data source=srv" is
    ''' not recognized.
    ''' </summary>
    Const PRM_DATASOURCE As String = "Data Source="
    Const PRM_INTEGRATEDSEC As String = "Integrated Security=SSPI"
    Const PRM_USERID As String = "User Id="
    Const PRM_PSW As String = "Password="
    Const PRM_DBNAME As String = "Initial Catalog="
    Const PRM_PROVIDER As String = "Provider="


    Private Sub OpzioniDataBasePath_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Setting SelectedIndex raises CmbDBType_SelectedIndexChanged, which loads the kind's last
        ' string into Txt_File. The next assignment then overwrites it with the current connection
        ' string, so this order matters.
        If cmbDBType.SelectedIndex = -1 Then cmbDBType.SelectedIndex = 0
        cmbDBType.SelectedIndex = MainForm.Prm_Database.SigmaDatabaseType

        Txt_File.Text = MainForm.Prm_Database.SigmaDatabaseConnString
        Last_AccessConnString = MainForm.Prm_Database.Sigma_Last_AccessConnString
        last_MSSQLConnString = MainForm.Prm_Database.Sigma_Last_MSSQLConnString
        Last_MySQLConnString = MainForm.Prm_Database.Sigma_Last_MYSQLConnString

        If cmbDBType.SelectedIndex = 1 Then
            txt_DBRecords.Text = MainForm.Prm_Database.SigmaRecordDatabaseConnString.Trim
            txt_DBRecords.Visible = True
            btn_DBRecords.Visible = True
        Else
            txt_DBRecords.Text = ""
            txt_DBRecords.Visible = False
            btn_DBRecords.Visible = False
            ' For kind 0, LoadCombo_Manifestazioni does not query and leaves only "Not Set".
            LoadCombo_Manifestazioni()
            LoadCombo_MsSQL()
        End If


    End Sub

    Private Sub LoadCombo_MsSQL()
        Dim ole_enumerator As OleDbEnumerator = New OleDbEnumerator()
        ' The combo shows column 2 of each provider row and keeps column 0, the provider name, as
        ' its value.
        Dim tableOfLinks As DataTable = ole_enumerator.GetElements()
        Dim myRow As DataRow
        Dim a_provider As String = ""
        Dim a_serviceName As String = ""
        Dim a_ServiceIsAvailable As Integer

        mssqlProvider.Items.Clear()
        If Not (tableOfLinks Is Nothing) AndAlso tableOfLinks.Rows.Count <> 0 Then
            ' Iterate through each row in the data links table.
            For Each myRow In tableOfLinks.Rows
                a_provider = DBInterface.GetFieldString(myRow(0))
                a_serviceName = DBInterface.GetFieldString(myRow(2))
                a_ServiceIsAvailable = DBInterface.Db2int(myRow(3))


                ' Keeps rows whose column 3 equals 1 and whose name starts with either prefix;
                ' e.g. "MSOLEDBSQL19" matches the first prefix.
                If (a_provider.StartsWith("MSOLEDBSQL") Or a_provider.StartsWith("SQLOLEDB")) And a_ServiceIsAvailable = 1 Then

                    mssqlProvider.Items.Add(New TextValuePair(a_serviceName, a_provider))
                End If
            Next myRow

        End If
    End Sub

    Private Sub Btn_Salva_Click(sender As Object, e As EventArgs) Handles btn_Salva.Click

        Dim s As String
        Dim lastManifestazione As Boolean = False
        Dim _Last_Manifestazione_Id As Integer = 0
        Dim _Federazione_Id As Integer
        Dim DbRecord As String = ""


        s = Txt_File.Text.Trim

        If s <> "" Then
            ' Non-Access kinds need a manifestazione past the "Not Set" entry at index 0. With
            ' kind 0 the combo holds only "Not Set", so saving is always refused there. On refusal
            ' the combo is reloaded and DbRecord just mirrors the connection string.
            If cmbDBType.SelectedIndex <> 1 Then
                If cmb_Manifestazione_ID.SelectedIndex > 0 Then lastManifestazione = True Else LoadCombo_Manifestazioni() : MsgBox("Deve essere selezionata la manifestazione !", MsgBoxStyle.Critical)

                DbRecord = s
            Else
                DbRecord = txt_DBRecords.Text
                lastManifestazione = True
            End If
        Else
            MsgBox("Deve essere specificato il database Sigma!", MsgBoxStyle.Critical)
        End If
        ' Nothing is written unless validation passed; Access leaves both ids at 0.
        If lastManifestazione Then
            'genero commonObj.PRM_DatabaseSettings  e lo salvo 

            Select Case cmbDBType.SelectedIndex
                Case 1
                    Last_AccessConnString = s
                Case 2
                    ' The late-bound value is the manifestazione id stored in the selected
                    ' ManifestazioneValuePair.
                    _Last_Manifestazione_Id = cmb_Manifestazione_ID.SelectedItem.value
                    _Federazione_Id = CType(cmb_Manifestazione_ID.SelectedItem, ManifestazioneValuePair).Federazione_ID
                    last_MSSQLConnString = s
                Case 3
                    _Last_Manifestazione_Id = cmb_Manifestazione_ID.SelectedItem.value
                    _Federazione_Id = CType(cmb_Manifestazione_ID.SelectedItem, ManifestazioneValuePair).Federazione_ID

                    Last_MySQLConnString = s
            End Select

            Dim a_prm As New commonObj.PRM_DatabaseSettings(cmbDBType.SelectedIndex, cmbDBType.SelectedIndex, s, DbRecord, _Last_Manifestazione_Id, _Federazione_Id, Last_AccessConnString, last_MSSQLConnString, Last_MySQLConnString)
            g_Serializer.Serialize("Prm_DatabaseSettings.xml", a_prm)
            ' Replacing the MainForm copy makes the next opening of this form show the new values.
            MainForm.Prm_Database = a_prm
            isAbort = False
            Me.Close()
        End If
        If Not isReloadNotRequiredonSave Then Call MainForm.MainForm_Reload()

    End Sub

    Private Sub Btn_Annulla_Click(sender As Object, e As EventArgs) Handles btn_Annulla.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Index 0 is always "Not Set". The Nth item from the database lands at index N, because indx
    ''' is raised before comparing, and the item whose value equals the stored
    ''' Sigma_Last_Manifestazione_Id is selected; with several matches the last wins. If none
    ''' matches or dbi is Nothing, "Not Set" stays selected.
    ''' </summary>
    Private Sub LoadCombo_Manifestazioni()
        Dim last_index As Integer = 0

        cmb_Manifestazione_ID.Items.Clear()
        cmb_Manifestazione_ID.Items.Add(New ManifestazioneValuePair("Not Set", 0, 0))
        cmb_Manifestazione_ID.SelectedIndex = 0

        If cmbDBType.SelectedIndex > 1 Then

            ' The database is reached with whatever Txt_File holds now, so an edited string takes
            ' effect on the next reload.
            Dim dbi As DBInterface = DBInterface.New_DBInterface(Txt_File.Text.Trim, cmbDBType.SelectedIndex)
            If dbi IsNot Nothing Then
                Dim MList As List(Of commonObj.ManifestazioneValuePair) = dbi.Get_ManifestazioneValuePair_List
                Dim indx As Integer = 0
                For Each M As commonObj.ManifestazioneValuePair In MList
                    cmb_Manifestazione_ID.Items.Add(M)
                    indx += 1
                    If M.value = MainForm.Prm_Database.Sigma_Last_Manifestazione_Id Then
                        last_index = indx
                    End If
                Next
            End If
        End If
        cmb_Manifestazione_ID.SelectedIndex = last_index
    End Sub

    Private Sub Btn_DB_Click(sender As Object, e As EventArgs) Handles Btn_DB.Click
        Select Case cmbDBType.SelectedIndex
            Case 1
                OpenFileDialog1.Multiselect = False
                OpenFileDialog1.ShowReadOnly = False
                OpenFileDialog1.ValidateNames = True
                OpenFileDialog1.Title = "SIGMA Database Path"

                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then Txt_File.Text = OpenFileDialog1.FileName
            ' Covers kinds 0, 2 and 3: the panel takes over and save/cancel stay hidden until
            ' btn_SET or btn_NOSET restores them.
            Case Is <> -1
                pnl_SetDB.Visible = True
                btn_Salva.Visible = False
                btn_Annulla.Visible = False
                LoadCombo_MsSQL()
                If Txt_File.Text.Trim <> "" Then

                    TryParseConnString()

                End If

                ' Picks the first provider whose value starts with sqlPRMProvider. When
                ' sqlPRMProvider is "", every value matches and the first provider is chosen.
                For Each ov As TextValuePair In mssqlProvider.Items
                    If ov.value.ToString.StartsWith(sqlPRMProvider) Then
                        mssqlProvider.SelectedItem = ov
                        Exit For
                    End If

                Next

        End Select

    End Sub

    Private Sub Btn_DBRecords_Click(sender As Object, e As EventArgs) Handles btn_DBRecords.Click
        ' Unlike the Access path dialog, this one requires the chosen file to exist.
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.ShowReadOnly = False
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.Title = "Default Record's Database Path"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_DBRecords.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub CmbDBType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDBType.SelectedIndexChanged

        Select Case cmbDBType.SelectedIndex
            Case 1 'ACCESSPATH
                Btn_DB.Visible = True
                cmb_Manifestazione_ID.Visible = False
                btn_DBRecords.Visible = True
                txt_DBRecords.Visible = True
                l_RK.Visible = True
                l_Manifestazione.Visible = False

                Txt_File.Text = MainForm.Prm_Database.Sigma_Last_AccessConnString

                ' A records string containing "OLEDB" in any case is replaced by Sigmarecord.mdb
                ' beside the last Access file; e.g. "C:\Data\Sigma.mdb" gives
                ' "C:\Data\Sigmarecord.mdb". This changes MainForm.Prm_Database at once, before
                ' any save. With no backslash the string is left as it is.
                If MainForm.Prm_Database.SigmaRecordDatabaseConnString.ToUpper.Contains("OLEDB") Then
                    Dim ix As Integer = MainForm.Prm_Database.Sigma_Last_AccessConnString.LastIndexOf("\")
                    If ix >= 0 Then
                        MainForm.Prm_Database.SigmaRecordDatabaseConnString = MainForm.Prm_Database.Sigma_Last_AccessConnString.Substring(0, ix + 1) & "Sigmarecord.mdb"
                    End If
                End If

                txt_DBRecords.Text = MainForm.Prm_Database.SigmaRecordDatabaseConnString

            Case 2 'MSSQL
                Btn_DB.Visible = True
                cmb_Manifestazione_ID.Visible = True
                btn_DBRecords.Visible = False
                txt_DBRecords.Visible = False
                l_RK.Visible = False
                l_Manifestazione.Visible = True
                Txt_File.Text = MainForm.Prm_Database.Sigma_Last_MSSQLConnString

            Case 3 'MYSQL
                Btn_DB.Visible = True
                cmb_Manifestazione_ID.Visible = True
                btn_DBRecords.Visible = False
                txt_DBRecords.Visible = False
                l_RK.Visible = False
                l_Manifestazione.Visible = True
                Txt_File.Text = MainForm.Prm_Database.Sigma_Last_MYSQLConnString

            Case Else 'NON DEFINITO
                Btn_DB.Visible = False
                cmb_Manifestazione_ID.Visible = False
                btn_DBRecords.Visible = False
                txt_DBRecords.Visible = False
                l_RK.Visible = False
                l_Manifestazione.Visible = False
                Txt_File.Text = ""
                txt_DBRecords.Text = ""

        End Select

    End Sub

    ''' <summary>
    ''' Reloading on every dropdown reflects the current Txt_File but puts the selection back on the
    ''' stored id.
    ''' </summary>
    Private Sub Cmb_Manifestazione_ID_DropDown(sender As Object, e As EventArgs) Handles cmb_Manifestazione_ID.DropDown
        LoadCombo_Manifestazioni()
    End Sub

    ''' <summary>
    ''' Fields are cleared first so values from an earlier parse cannot linger; sqlPRMProvider is
    ''' not cleared. Only kind 2 is parsed, and splitting on ';' cuts any value containing a
    ''' semicolon. E.g. "Provider=SQLOLEDB;Data Source=srv;Initial Catalog=Sigma;Integrated
    ''' Security=SSPI;" gives provider SQLOLEDB, server srv, database Sigma and the integrated box
    ''' checked.
    ''' </summary>
    Private Sub TryParseConnString()
        txt_Server.Text = ""
        txt_UserId.Text = ""
        Txt_Password.Text = ""
        txt_DBName.Text = ""
        ck_IsIntegrated.Checked = False
        Select Case cmbDBType.SelectedIndex
            Case 2
                Dim Connstr() As String = Txt_File.Text.Split(";"c)
                For Each s As String In Connstr
                    If s.StartsWith(PRM_PROVIDER) Then
                        sqlPRMProvider = s.Substring(PRM_PROVIDER.Length)
                    End If
                    If s.StartsWith(PRM_DATASOURCE) Then
                        txt_Server.Text = s.Substring(PRM_DATASOURCE.Length)
                    End If
                    If s.StartsWith(PRM_INTEGRATEDSEC) Then
                        ' Checking the box raises ck_IsIntegrated_CheckedChanged, which hides the
                        ' user and password inputs.
                        ck_IsIntegrated.Checked = True
                    End If
                    If s.StartsWith(PRM_USERID) Then
                        txt_UserId.Text = s.Substring(PRM_USERID.Length)
                    End If
                    If s.StartsWith(PRM_PSW) Then
                        Txt_Password.Text = s.Substring(PRM_PSW.Length)
                    End If
                    If s.StartsWith(PRM_DBNAME) Then
                        txt_DBName.Text = s.Substring(PRM_DBNAME.Length)
                    End If
                Next


        End Select


    End Sub

    Private Sub btn_SET_Click(sender As Object, e As EventArgs) Handles btn_SET.Click
        If txt_Server.Text.Trim <> "" And txt_DBName.Text.Trim <> "" Then

            ' Without integrated security, both user and password must be non-blank.
            If Not ck_IsIntegrated.Checked And (txt_UserId.Text.Trim = "" Or Txt_Password.Text.Trim = "") Then
                MsgBox("Specificare userid e Password!", MsgBoxStyle.Exclamation)
            Else
                Select Case cmbDBType.SelectedIndex
                    Case 2
                        ' Parts are always written in the same order, e.g. "Provider=SQLOLEDB;Data
                        ' Source=srv;Initial Catalog=Sigma;User Id=u;Password=p;". Only kind 2
                        ' writes anything; for kind 3 Txt_File is left untouched.
                        Txt_File.Text = PRM_PROVIDER & sqlPRMProvider & ";" & PRM_DATASOURCE & txt_Server.Text.Trim & ";" & PRM_DBNAME & txt_DBName.Text & ";"

                        If ck_IsIntegrated.Checked Then
                            Txt_File.Text &= PRM_INTEGRATEDSEC & ";"
                        Else
                            Txt_File.Text &= PRM_USERID & txt_UserId.Text & ";" & PRM_PSW & Txt_Password.Text & ";"
                        End If

                End Select
            End If
        Else
            MsgBox("il server deve essere specificato!", MsgBoxStyle.Exclamation)

        End If


        ' The panel closes on every path, including after a warning, so retrying means pressing
        ' Btn_DB again.
        pnl_SetDB.Visible = False
        btn_Salva.Visible = True
        btn_Annulla.Visible = True
    End Sub

    Private Sub btn_NOSET_Click(sender As Object, e As EventArgs) Handles btn_NOSET.Click
        pnl_SetDB.Visible = False
        btn_Salva.Visible = True
        btn_Annulla.Visible = True

    End Sub

    Private Sub ck_IsIntegrated_CheckedChanged(sender As Object, e As EventArgs) Handles ck_IsIntegrated.CheckedChanged
        If ck_IsIntegrated.Checked Then
            txt_UserId.Visible = False
            Txt_Password.Visible = False
            l_Userid.Visible = False
            l_Password.Visible = False


        Else
            txt_UserId.Visible = True
            Txt_Password.Visible = True
            l_Userid.Visible = True
            l_Password.Visible = True
            l_Userid.Enabled = True
            l_Password.Enabled = True
        End If

    End Sub

    Private Sub mssqlProvider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mssqlProvider.SelectedIndexChanged
        ' This also runs when Btn_DB selects an item in code, so the selected provider is copied
        ' back into sqlPRMProvider.
        sqlPRMProvider = mssqlProvider.SelectedItem.value
    End Sub

    ''' <summary>
    ''' SqlDataSourceEnumerator asks the network for visible SQL Server instances. Each row adds the
    ''' server name, plus "server\instance" when an instance is named; e.g. SRV with SQLEXPRESS adds
    ''' "SRV" and "SRV\SQLEXPRESS". It returns Nothing when Rows is Nothing.
    ''' </summary>
    Private Function GetSqlInstances(Optional serverDiscovery As Boolean = False) As List(Of String)
        Dim oList As New List(Of String)
        Dim oDT As DataTable = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources()
        If oDT.Rows IsNot Nothing Then
            For Each oRow As DataRow In oDT.Rows
                oList.Add(oRow("ServerName").ToString)
                If (Not String.IsNullOrEmpty(oRow("InstanceName").ToString)) Then
                    oList.Add(oRow("ServerName") & "\" + oRow("InstanceName"))
                End If
            Next
            GetSqlInstances = oList
        Else
            GetSqlInstances = Nothing
        End If
    End Function


End Class
