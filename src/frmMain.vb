' Splits a large file into numbered pieces of a chosen size, and joins a list of pieces back into
' one file, tracking both jobs on one shared progress bar. The split path can also write an XML
' info file through clsInfoFile, and the join path can rebuild its piece list from such a file.
' Each finished job puts its path at the front of a five-slot recent list (aDivideFiles or
' aUnionFiles), and the menus are redrawn from those arrays. Window placement, options and both
' lists are kept under HKCU: ReadRegistryInfo creates the keys at startup and SaveRegistryInfo
' later opens them on close, so that order is required.
Imports Microsoft.Win32
Imports JALVAVIO_Soft.Directory

Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Constants"
    ''' <summary>
    ''' These two strings are the combo's items, are compared with SelectedItem in btnDrop_Click to
    ''' choose 1024 or 1048576 bytes per unit, and are passed to the info file as the unit name.
    ''' </summary>
    Private Const cstrKB As String = "kB"
    Private Const cstrMB As String = "MB"
    ''' <summary>
    ''' Lowest allowed piece size: 10 when the unit is kB, 1 when it is MB;
    ''' cboUnitSize_SelectedIndexChanged applies them.
    ''' </summary>
    Private Const cintMinKB As Integer = 10
    Private Const cintMinOthers As Integer = 1
    ''' <summary>
    ''' Extension given to every piece; the filter in FindFile offers the same pattern when pieces
    ''' are picked for joining.
    ''' </summary>
    Private Const cstrExtension As String = ".___"
    Private Const cstrXMLExtension As String = ".xml"
    ''' <summary>
    ''' Key paths under HKEY_CURRENT_USER; the window, options and recent-file values each live in
    ''' their own subkey.
    ''' </summary>
    Private Const cstrRVAJNSoft As String = "Software\JALVAVIO-Soft"
    Private Const cstrRFileRS As String = cstrRVAJNSoft & "\FileRS"
    Private Const cstrRWindow As String = cstrRFileRS & "\Window"
    Private Const cstrROptions As String = cstrRFileRS & "\Options"
    Private Const cstrRFiles As String = cstrRFileRS & "\Files"
    '
    Private Const cstrRWLeft As String = "Left"
    Private Const cstrRWTop As String = "Top"
    Private Const cstrRWHeight As String = "Height"
    Private Const cstrRWWidth As String = "Width"
    Private Const cstrRWWindowState As String = "WindowState"
    '
    Private Const cstrROActivePanel As String = "ActivePanel"
    Private Const cstrROUnit As String = "Unit"
    Private Const cstrROHowMany As String = "HowMany"
    '
    Private Const cstrRFUnion1 As String = "Union1"
    Private Const cstrRFUnion2 As String = "Union2"
    Private Const cstrRFUnion3 As String = "Union3"
    Private Const cstrRFUnion4 As String = "Union4"
    Private Const cstrRFUnion5 As String = "Union5"
    Private Const cstrRFDivide1 As String = "Divide1"
    Private Const cstrRFDivide2 As String = "Divide2"
    Private Const cstrRFDivide3 As String = "Divide3"
    Private Const cstrRFDivide4 As String = "Divide4"
    Private Const cstrRFDivide5 As String = "Divide5"
#End Region

#Region "Members"
    ''' <summary>
    ''' Recent paths, newest at index 0, always five slots with String.Empty for an unused one;
    ''' FindInArray, ClearArray and the menu code all loop over exactly 0 To 4.
    ''' </summary>
    Private aUnionFiles(4) As String
    Private aDivideFiles(4) As String
    Private Const cstrHelpFile As String = "FileRS.chm"
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Points the help provider at the .chm beside the executable, the same file the two help
        ' menu items open.
        hlpApplication.HelpNamespace = Application.StartupPath & "\" & cstrHelpFile

        ' Adding MB first makes it index 0 and kB index 1; the unit handler and the stored Unit
        ' value both rely on these indexes.
        With cboUnitSize.Items
            .Add(cstrMB)
            .Add(cstrKB)
        End With

        ' The minimum of 0 and the maximum set here are replaced by the unit handler as soon as an
        ' index is selected.
        With nudSize
            .Maximum = Integer.MaxValue
            .Minimum = 0
            .Value = cintMinKB
        End With

        ' Selecting index 0 fires the unit handler, which sets the MB range of 1 to 2047; the
        ' value 10 set above lies inside it and is kept.
        cboUnitSize.SelectedIndex = 0

        ' Fills the arrays with empty strings before the registry and menu code read them, since
        ' GetMenuText reads each entry's Length.
        ClearArray(aUnionFiles)
        ClearArray(aDivideFiles)

        SetEnabledDrop()
        SetEnabledJoin()
        SetEnabledUpDown()

        ' Runs last so stored values override the defaults above; it also creates the registry
        ' keys that SaveRegistryInfo needs at close.
        ReadRegistryInfo()
    End Sub
#End Region

#Region "Methods"
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Saves placement, options and recent lists whenever the form closes, including through
        ' the exit buttons.
        SaveRegistryInfo()
    End Sub

    Private Sub mniHelpContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniHelpContent.Click
        Help.ShowHelp(Me, Application.StartupPath & "\" & cstrHelpFile, HelpNavigator.TableOfContents)
    End Sub

    Private Sub mniHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniHelpIndex.Click
        Help.ShowHelp(Me, Application.StartupPath & "\" & cstrHelpFile, HelpNavigator.Index)
    End Sub

    Private Sub mniAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniAbout.Click
        With New frmAbout
            .Owner = Me
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The five Drop items map to slots 0 to 4 of aDivideFiles, and the five Combine items below
    ''' map the same way to aUnionFiles.
    ''' </summary>
    Private Sub mniDrop1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDrop1.Click
        SelectFileToDrop(0)
    End Sub

    Private Sub mniDrop2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDrop2.Click
        SelectFileToDrop(1)
    End Sub

    Private Sub mniDrop3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDrop3.Click
        SelectFileToDrop(2)
    End Sub

    Private Sub mniDrop4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDrop4.Click
        SelectFileToDrop(3)
    End Sub

    Private Sub mniDrop5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniDrop5.Click
        SelectFileToDrop(4)
    End Sub

    Private Sub mniCombine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCombine1.Click
        SelectFileToJoin(0)
    End Sub

    Private Sub mniCombine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCombine2.Click
        SelectFileToJoin(1)
    End Sub

    Private Sub mniCombine3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCombine3.Click
        SelectFileToJoin(2)
    End Sub

    Private Sub mniCombine4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCombine4.Click
        SelectFileToJoin(3)
    End Sub

    Private Sub mniCombine5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniCombine5.Click
        SelectFileToJoin(4)
    End Sub

    Private Sub btnFindFileToDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFileToDrop.Click
        ' The open dialog is shared with btnFindInfoFile_Click and FindFile, so each caller sets
        ' its own filter and title before showing it.
        With ofdFindFileToDrop
            .Filter = "Všechny soubory (*.*)|*.*"
            .Title = "Vybrat soubor pro rozdělení"
            If .ShowDialog = DialogResult.OK Then
                txtFileToDrop.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnDestinationFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDestinationFolder.Click
        ' The folder picker opens at the current text, and only an OK result replaces it.
        With New SelectFolder()
            .Title = "Výběr adresáře pro dílčí soubory"
            .Owner = Me
            .FolderName = txtDestinationFolder.Text
            If .ShowSelectFolder() = DialogResult.OK Then
                txtDestinationFolder.Text = .FolderName
            End If
        End With
    End Sub

    Private Sub chkSaveInfoFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveInfoFile.CheckedChanged
        ' The proposed info-file path is the destination folder plus the source name without
        ' extension plus .xml, e.g. D:\out and C:\a\movie.avi give D:\out\movie.xml. It is
        ' computed only at the moment of checking, so a later change of folder is not reflected.
        ' The box is enabled only while both texts are non-blank, so FileInfo never gets an empty
        ' path here.
        If chkSaveInfoFile.Checked Then
            Dim oFile As New IO.FileInfo(txtFileToDrop.Text)
            txtSaveInfoFile.Text = FullFolderPath(txtDestinationFolder.Text) & FileNameWithoutExtension(oFile) & cstrXMLExtension
        Else
            txtSaveInfoFile.Text = String.Empty
        End If
    End Sub

    Private Sub btnDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrop.Click
        Dim intReadSizePerUnit As Integer
        ' Piece size in bytes, e.g. 10 kB gives 10240 and 3 MB gives 3145728; the size control's
        ' maximum keeps the product within an Integer.
        If cboUnitSize.SelectedItem = cstrKB Then
            intReadSizePerUnit = CInt(1024 * nudSize.Value)
        ElseIf cboUnitSize.SelectedItem = cstrMB Then
            intReadSizePerUnit = CInt(1048576 * nudSize.Value)
        End If

        Dim oFile As New IO.FileInfo(txtFileToDrop.Text.Trim())
        If oFile.Exists Then
            ' Only a file strictly larger than one piece is split; a file equal to or smaller than
            ' the piece size gets a warning instead.
            If oFile.Length > intReadSizePerUnit Then
                Dim oDestinationFolder As New IO.DirectoryInfo(txtDestinationFolder.Text.Trim())
                Dim blnProcess As Boolean
                ' A non-empty existing folder needs a Yes (default No), and a missing folder needs
                ' a Yes (default Yes) plus a successful Create; any other path leaves blnProcess
                ' False and nothing is written.
                If oDestinationFolder.Exists Then
                    ' GetFiles counts only files, so a folder holding just subfolders counts as
                    ' empty.
                    If oDestinationFolder.GetFiles.Length > 0 Then
                        blnProcess = (MessageBox.Show(Me, "Cílový adresář " & txtDestinationFolder.Text.Trim() & " pro uložení dílčích souborů není prázdný!" & vbCrLf & "Chcete pokračovat v rozdělení velkého souboru do tohoto adresáře?", "Otázka", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                    Else
                        blnProcess = True
                    End If
                Else
                    If MessageBox.Show(Me, "Cílový adresář pro uložení dílčích souborů neexistuje." & vbCrLf & "Chcete jej vytvořit?", "Otázka", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        Try
                            oDestinationFolder.Create()
                            blnProcess = True
                        Catch
                            MessageBox.Show(Me, "Cílový adresář pro uložení dílčích souborů se nepodařilo vytvořit!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            blnProcess = False
                        End Try
                    Else
                        blnProcess = False
                    End If
                End If
                If blnProcess Then
                    ' Declared outside Try, so Finally closes what an error leaves open.
                    Dim oAFile As IO.FileStream = Nothing, oBFile As IO.FileStream = Nothing
                    Try
                        ' lngDone counts the bytes already written, and the loop ends when it
                        ' reaches the file's length. The progress bar shows it in steps of lngStep
                        ' bytes, so its Maximum fits an Integer for files over 2 GB too.
                        Dim lngStep As Long = oFile.Length \ Integer.MaxValue + 1
                        Dim lngDone As Long = 0
                        ' For a 5 GB file of 5368709120 bytes, lngStep is 5368709120 \ 2147483647
                        ' + 1 = 3, so Maximum becomes 1789569706; any file under 2 GB has a step
                        ' of 1 and shows raw bytes.
                        pgbActual.Maximum = CInt(oFile.Length \ lngStep)
                        pgbActual.Minimum = 0
                        pgbActual.Value = 0
                        Dim ctrFile As Integer = 0
                        ' The trailing backslash is written back into the textbox, so the piece
                        ' paths below can be built by plain concatenation.
                        If Not txtDestinationFolder.Text.Trim.EndsWith("\") Then
                            txtDestinationFolder.Text = txtDestinationFolder.Text.Trim() & "\"
                        End If
                        ' Cuts the name between the last separator and the extension, e.g.
                        ' C:\data\movie.avi gives \movie.avi, then Substring(1, 10 - 4 - 1) gives
                        ' movie.
                        Dim strAName As String = oFile.FullName.Substring(oFile.FullName.LastIndexOf(IO.Path.DirectorySeparatorChar))
                        strAName = strAName.Substring(1, strAName.Length - oFile.Extension.Length - 1)
                        Dim oInfoFile As clsInfoFile
                        ' The info file is started before any piece exists; each piece is then
                        ' added to it in the loop, and it is saved only after the last one.
                        If chkSaveInfoFile.Checked Then
                            oInfoFile = New clsInfoFile
                            oInfoFile.Create(txtSaveInfoFile.Text, txtFileToDrop.Text.Trim(), oFile.Length, CInt(nudSize.Value), CType(cboUnitSize.SelectedItem, String))
                        End If
                        oAFile = New IO.FileStream(txtFileToDrop.Text.Trim(), IO.FileMode.Open, IO.FileAccess.Read)
                        Dim orA As New IO.BinaryReader(oAFile)
                        Do While lngDone < oFile.Length
                            ctrFile += 1
                            ' Pieces are numbered from 1 without padding, e.g. D:\out\movie1.___,
                            ' movie2.___; CreateNew fails on an existing name, and that
                            ' IOException ends the job through the catch below.
                            oBFile = New IO.FileStream(txtDestinationFolder.Text & strAName & ctrFile.ToString & cstrExtension, IO.FileMode.CreateNew)
                            Dim oBw As New IO.BinaryWriter(oBFile)
                            ' Only the final piece can be shorter: a 25 MB file with 10 MB pieces
                            ' gives 10, 10 and 5 MB, and the shrunk size is also what gets
                            ' recorded in the info file.
                            If intReadSizePerUnit > (oFile.Length - lngDone) Then
                                intReadSizePerUnit = CInt(oFile.Length - lngDone)
                            End If
                            Dim aBuffer(0 To intReadSizePerUnit - 1) As Byte
                            orA.Read(aBuffer, 0, intReadSizePerUnit)
                            oBw.Write(aBuffer)
                            lngDone += intReadSizePerUnit
                            pgbActual.Value = CInt(lngDone \ lngStep)
                            oBw.Close()
                            oBFile.Close()
                            If chkSaveInfoFile.Checked Then
                                ' Each record holds the piece's file name without its folder, its
                                ' byte count and its 1-based number.
                                oInfoFile.AddItem(strAName & ctrFile.ToString & cstrExtension, intReadSizePerUnit, ctrFile)
                            End If
                        Loop
                        orA.Close()
                        oAFile.Close()
                        If chkSaveInfoFile.Checked Then
                            oInfoFile.Save()
                        End If
                        ' The source path goes into the recent list before the fields are cleared;
                        ' clearing the texts fires SetEnabledDrop and disables the button again.
                        NewDivideFile(txtFileToDrop.Text.Trim())
                        MessageBox.Show(Me, "Velký soubor se podařilo úspěšně rozdělit na soubory dílčí.", "Informace", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtFileToDrop.Text = String.Empty
                        txtDestinationFolder.Text = String.Empty
                        txtSaveInfoFile.Text = String.Empty
                        ' Unchecking fires chkSaveInfoFile_CheckedChanged, which empties
                        ' txtSaveInfoFile as well.
                        chkSaveInfoFile.Checked = False
                    Catch oExIO As IO.IOException
                        ' Read and write failures get their own message, and every other exception
                        ' gets the general one; pieces already written stay on disk.
                        MessageBox.Show(Me, "Neočekávaná chyba ve čtení velkého nebo zápisu do některého z dílčích souborů!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Catch
                        MessageBox.Show(Me, "Došlo k neočekávané a blíže nespecifikované chybě, která zabránila dokončení požadované činnosti!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        ' Runs on both success and failure, so the next operation starts from
                        ' zero and no file stays open.
                        pgbActual.Value = 0
                        ' After a normal run both streams were already closed in the loop, and
                        ' closing a closed FileStream again has no further effect.
                        If Not oAFile Is Nothing Then oAFile.Close()
                        If Not oBFile Is Nothing Then oBFile.Close()
                    End Try
                End If

            Else
                ' Reached when the file is not larger than one piece, so nothing is created.
                MessageBox.Show(Me, "Soubor je zbytečné rozdělovat, protože je menší než vámi určená velikost jednoho souboru dílčího!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show(Me, "Soubor určený k rozdělení neexistuje!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnExitDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitDrop.Click
        ' Close runs OnClosed, which saves the registry values, before End stops the process.
        Me.Close()
        Me.Finalize()
        End
    End Sub

    Private Sub btnFindInfoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindInfoFile.Click
        With ofdFindFileToDrop
            ' Shows .xml files first, with a fallback to all files.
            .Filter = "Informační soubory (*.xml)|*.xml|Všechny soubory (*.*)|*.*"
            .Title = "Výběr informačního souboru"
            If .ShowDialog = DialogResult.OK Then
                txtInfoFile.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnReadInfoFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadInfoFile.Click
        ' Loads the info file, checks its pieces against the info file's own folder, and on
        ' success or user consent replaces the join list with those pieces.
        If IO.File.Exists(txtInfoFile.Text.Trim()) Then
            Dim oInfoFile As New clsInfoFile
            If oInfoFile.Load(txtInfoFile.Text.Trim()) Then
                Dim oFile As New IO.FileInfo(txtInfoFile.Text.Trim())
                ' An empty result means the check found no problems; otherwise the text is shown
                ' and the user must confirm, with No as the default.
                Dim strRes As String = oInfoFile.FileInfoCheck(oFile.DirectoryName)
                Dim blnProceed As Boolean
                If strRes = String.Empty Then
                    blnProceed = True
                Else
                    blnProceed = (MessageBox.Show(Me, "Při načtení informačního souboru byly objeveny následující problémy:" & vbCrLf & vbCrLf & strRes & _
                            vbCrLf & vbCrLf & "Chcete přesto pokračovat v načtení dat?", "Otázka", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                End If
                If blnProceed Then
                    ' The list and the pending single-file text are always replaced, never merged
                    ' with what was there.
                    lstFiles.Items.Clear()
                    txtNewFile.Text = String.Empty
                    ' An output path typed by the user is kept; only a blank one is filled with
                    ' the info file's folder and the file name stored in it.
                    If txtComposeFile.Text.Trim = String.Empty Then
                        txtComposeFile.Text = FullFolderPath(oFile.DirectoryName) & oInfoFile.FileName
                    End If
                    Dim ctr As Integer
                    For ctr = 0 To oInfoFile.ItemCount - 1
                        ' Pieces are expected in the same folder as the info file, and they are
                        ' listed in the info file's item order, which btnJoin_Click then follows.
                        lstFiles.Items.Add(FullFolderPath(oFile.DirectoryName) & oInfoFile(ctr).FileName)
                    Next
                    SetEnabledJoin()
                    If lstFiles.Items.Count > 0 Then
                        ' Selecting the first item enables the up, down and remove buttons that
                        ' work on the selection.
                        lstFiles.SelectedIndex = 0
                    End If
                    SetEnabledUpDown()
                    btnRemove.Enabled = lstFiles.Items.Count > 0
                End If
            Else
                MessageBox.Show(Me, "Nepodařilo se načíst údaje z informačního souboru!" & vbCrLf & "Soubor má špatný formát nebo je výhradně využíván jiným procesem!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(Me, "Zadaný informační soubor neexistuje!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnFilePlace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilePlace.Click
        With sfdFileDrop
            If .ShowDialog = DialogResult.OK Then
                txtComposeFile.Text = .FileName
            End If
        End With
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged
        SetEnabledUpDown()
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        With lstFiles
            ' Runs only while SetEnabledUpDown leaves the button enabled, i.e. with an item above;
            ' e.g. list A, B, C with B selected becomes B, A, C with B still selected at index 0.
            Dim strItem As String = CStr(.Items.Item(.SelectedIndex))
            .Items.Item(.SelectedIndex) = .Items.Item(.SelectedIndex - 1)
            .Items.Item(.SelectedIndex - 1) = strItem
            .SelectedIndex = .SelectedIndex - 1
        End With
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        With lstFiles
            ' Mirror of btnUp_Click, moving the selected item one place toward the end.
            Dim strItem As String = CStr(.Items.Item(.SelectedIndex))
            .Items.Item(.SelectedIndex) = .Items.Item(.SelectedIndex + 1)
            .Items.Item(.SelectedIndex + 1) = strItem
            .SelectedIndex = .SelectedIndex + 1
        End With
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim intIndex As Integer
        With lstFiles
            ' After removal the same index selects the next item; removing the last one selects
            ' the new last, e.g. removing index 2 of three items selects index 1. An emptied list
            ' selects nothing and disables all three buttons.
            intIndex = .SelectedIndex
            .Items.RemoveAt(intIndex)
            btnRemove.Enabled = (.Items.Count > 0)
            btnUp.Enabled = btnRemove.Enabled
            btnDown.Enabled = btnRemove.Enabled
            If btnRemove.Enabled And intIndex < .Items.Count Then
                .SelectedIndex = intIndex
            ElseIf btnRemove.Enabled Then
                .SelectedIndex = .Items.Count - 1
            End If
        End With
        SetEnabledJoin()
    End Sub

    Private Sub btnFindNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNewFile.Click
        FindFile()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' With a typed path it is added at once; otherwise the file dialog opens first, and Cancel
        ' adds nothing.
        If txtNewFile.Text.Trim() <> String.Empty Then
            AddFile()
        Else
            If FindFile() Then
                AddFile()
            End If
        End If
    End Sub

    Private Sub btnJoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoin.Click
        ' The join runs in two passes: first every listed piece is checked to exist and their
        ' sizes are summed, then they are copied in list order into the output file.
        Dim blnProcess As Boolean = True
        Dim ctrFile As Integer
        Dim oFile As IO.FileInfo
        ' The pieces' total in bytes; a Long, as it can pass 2 GB.
        Dim lngSize As Long
        pgbActual.Minimum = 0
        pgbActual.Value = 0
        pgbActual.Maximum = 0
        ' The first missing piece stops the scan with ctrFile already one past it; e.g. if item 2
        ' of 0 to 3 is missing, ctrFile ends at 3 and the message reads item ctrFile - 1.
        Do While ctrFile < lstFiles.Items.Count And blnProcess
            oFile = New IO.FileInfo(CType(lstFiles.Items.Item(ctrFile), String))
            blnProcess = oFile.Exists
            If blnProcess Then
                lngSize += oFile.Length
            End If
            ctrFile += 1
        Loop
        ' The progress bar counts in steps of lngStep bytes, so its Maximum fits an Integer.
        Dim lngStep As Long = lngSize \ Integer.MaxValue + 1
        ' Same scaling as in btnDrop_Click: a 3 GB total of 3221225472 bytes gives a step of 2 and
        ' a Maximum of 1610612736.
        pgbActual.Maximum = CInt(lngSize \ lngStep)

        If blnProcess Then
            ' An existing output file is deleted only after a Yes (default No), because the stream
            ' below is opened with CreateNew and would otherwise fail.
            oFile = New IO.FileInfo(txtComposeFile.Text.Trim())
            If oFile.Exists Then
                blnProcess = (MessageBox.Show(Me, "Velký soubor, do nějž se mají dílčí soubory ukládat, již existuje!" & vbCrLf & "Chcete jej přepsat?", "Otázka", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes)
                If blnProcess Then
                    Try
                        oFile.Delete()
                    Catch
                        MessageBox.Show(Me, "Velký soubor " & oFile.FullName & " se nepodařilo přepsat!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        blnProcess = False
                    End Try
                End If
            Else
                blnProcess = True
            End If

            If blnProcess Then
                ' A missing target folder is created only after a Yes; a failed creation stops the
                ' job.
                Dim oDestinationFolder As New IO.DirectoryInfo(oFile.DirectoryName)
                If oDestinationFolder.Exists Then
                    blnProcess = True
                Else
                    blnProcess = (MessageBox.Show(Me, "Adresář " & oDestinationFolder.FullName & " pro umístění velkého cílového souboru neexistuje!" & vbCrLf & "Chcete jej vytvořit?", "Otázka", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes)
                    If blnProcess Then
                        Try
                            IO.Directory.CreateDirectory(oDestinationFolder.FullName)
                        Catch
                            MessageBox.Show(Me, "Adresář " & oDestinationFolder.FullName & " pro umístění velkého cílového souboru se nepodařilo vytvořit!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            blnProcess = False
                        End Try
                    End If
                End If

                If blnProcess Then
                    ' Declared outside Try, so Finally closes what an error leaves open.
                    Dim oAFile As IO.FileStream = Nothing, oBFile As IO.FileStream = Nothing
                    Try
                        Dim lngDone As Long = 0
                        oBFile = New IO.FileStream(txtComposeFile.Text.Trim(), IO.FileMode.CreateNew)
                        Dim obw As New IO.BinaryWriter(oBFile)
                        ctrFile = 0
                        ' Copying stops once the bytes written reach the first pass's total, so
                        ' the order of lstFiles is the order of data in the output file.
                        Do While lngDone < lngSize
                            oAFile = New IO.FileStream(CType(lstFiles.Items.Item(ctrFile), String), IO.FileMode.Open, IO.FileAccess.Read)
                            Dim oar As New IO.BinaryReader(oAFile)
                            ' Each piece is read whole into one buffer, so a piece's length must
                            ' fit an Integer for the CInt conversions.
                            Dim aBuffer(0 To CInt(oAFile.Length - 1)) As Byte
                            oar.Read(aBuffer, 0, CInt(oAFile.Length))
                            obw.Write(aBuffer)
                            lngDone += oAFile.Length
                            pgbActual.Value = CInt(lngDone \ lngStep)
                            oar.Close()
                            oAFile.Close()
                            ctrFile += 1
                        Loop
                        obw.Close()
                        oBFile.Close()
                        ' The output path becomes the newest entry of the join recent list before
                        ' the form is reset.
                        NewUnionFile(txtComposeFile.Text.Trim())
                        MessageBox.Show(Me, "Dílčí soubory se podařilo úspěšně sloučit do jednoho souboru.", "Informace", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtInfoFile.Text = String.Empty
                        txtComposeFile.Text = String.Empty
                        txtNewFile.Text = String.Empty
                        ' Clearing txtComposeFile above fires SetEnabledJoin, and the buttons tied
                        ' to the list are switched off here by hand.
                        lstFiles.Items.Clear()
                        btnUp.Enabled = False
                        btnDown.Enabled = False
                        btnRemove.Enabled = False
                    Catch oExIO As IO.IOException
                        MessageBox.Show(Me, "Neočekávaná chyba ve čtení některého z dílčích souborů nebo zápisu do některého velkého souboru!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Catch
                        MessageBox.Show(Me, "Došlo k neočekávané a blíže nespecifikované chybě, která zabránila dokončení požadované činnosti!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        pgbActual.Value = 0
                        If Not oAFile Is Nothing Then oAFile.Close()
                        If Not oBFile Is Nothing Then oBFile.Close()
                    End Try
                End If
            End If
        Else
            ' Only reached when the first pass found a missing piece; nothing has been written or
            ' deleted at that point.
            MessageBox.Show("Program nenašel soubor " & CType(lstFiles.Items.Item(ctrFile - 1), String) & " !" & vbCrLf & "Nemohu pokračovat ve slučování souborů!", "Chyba", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnExitJoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitJoin.Click
        Me.Close()
        Me.Finalize()
        End
    End Sub

    Private Sub cboUnitSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitSize.SelectedIndexChanged
        ' Index 1 is kB. kB has a minimum of 10 and MB a minimum of 1. The maximum keeps the piece
        ' size in bytes within an Integer, as btnDrop_Click computes it.
        If cboUnitSize.SelectedIndex = 1 Then
            ' At the kB maximum of 2097151 a piece is 2147482624 bytes, and at the MB maximum of
            ' 2047 it is 2146435072. A NumericUpDown pulls Value down to a lowered Maximum, so
            ' switching 5000 kB to MB leaves 2047.
            If nudSize.Value < cintMinKB Then
                nudSize.Value = cintMinKB
            End If
            nudSize.Minimum = cintMinKB
            nudSize.Maximum = Integer.MaxValue \ 1024
        Else
            nudSize.Minimum = cintMinOthers
            nudSize.Maximum = Integer.MaxValue \ 1048576
        End If
    End Sub

    Private Sub txtFileToDrop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileToDrop.TextChanged
        SetEnabledDrop()
    End Sub

    Private Sub txtDestinationFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDestinationFolder.TextChanged
        SetEnabledDrop()
    End Sub

    Private Sub txtComposeFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComposeFile.TextChanged
        SetEnabledJoin()
    End Sub

    Private Sub nudSize_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSize.Enter
        ' Selects the whole number on entry, so typing replaces it instead of appending.
        nudSize.Select(0, nudSize.Text.Length)
    End Sub

    Private Sub SetEnabledDrop()
        ' Splitting needs both a source path and a destination folder, and the info-file option is
        ' offered under the same condition.
        btnDrop.Enabled = (txtFileToDrop.Text.Trim <> String.Empty And txtDestinationFolder.Text.Trim <> String.Empty)
        chkSaveInfoFile.Enabled = btnDrop.Enabled
    End Sub

    Private Sub SetEnabledJoin()
        ' Joining needs at least two pieces and a non-blank output path.
        btnJoin.Enabled = (lstFiles.Items.Count > 1 And txtComposeFile.Text.Trim() <> String.Empty)
    End Sub

    ''' <summary>
    ''' Ensures one trailing backslash for concatenation, e.g. D:\out becomes D:\out\ and D:\out\ is
    ''' returned unchanged.
    ''' </summary>
    Private Function FullFolderPath(ByVal strValue As String) As String
        If strValue.EndsWith("\") Then
            FullFolderPath = strValue
        Else
            FullFolderPath = strValue & "\"
        End If
    End Function

    ''' <summary>
    ''' Strips the extension from the bare name, e.g. movie.avi gives movie; a name without an
    ''' extension comes back whole.
    ''' </summary>
    Private Function FileNameWithoutExtension(ByVal oFile As IO.FileInfo) As String
        Dim strName As String = oFile.Name
        FileNameWithoutExtension = strName.Substring(0, strName.Length - oFile.Extension.Length)
    End Function

    Private Function FindFile() As Boolean
        ' Reconfigures the shared open dialog for piece files; True means a path was put into
        ' txtNewFile.
        With ofdFindFileToDrop
            .Title = "Dílčí soubor pro sloučení"
            .Filter = "Dílčí soubory aplikace (*.___)|*.___|Všechny soubory (*.*)|*.*"
            If .ShowDialog = DialogResult.OK Then
                txtNewFile.Text = .FileName
                FindFile = True
            Else
                FindFile = False
            End If
        End With
    End Function

    ''' <summary>
    ''' No existence or duplicate check here; btnJoin_Click checks every listed piece before
    ''' joining.
    ''' </summary>
    Private Sub AddFile()
        With lstFiles
            .Items.Add(txtNewFile.Text.Trim())
            .SelectedIndex = .Items.Count - 1
        End With
        txtNewFile.Text = String.Empty
        btnRemove.Enabled = True
        SetEnabledJoin()
    End Sub

    Private Sub ReadRegistryInfo()

        Dim oRWindowKey As RegistryKey
        Dim oOptionsKey As RegistryKey
        Dim oRFilesKey As RegistryKey

        ' CreateSubKey opens the key or creates it empty; on a first run ValueCount is 0 and the
        ' designer's layout stays.
        oRWindowKey = Registry.CurrentUser.CreateSubKey(cstrRWindow)
        If Not oRWindowKey Is Nothing Then
            With oRWindowKey
                If .ValueCount > 0 Then
                    ' SaveRegistryInfo stores most of these as strings, so CInt converts them
                    ' back; the second argument of GetValue is the fallback when one value is
                    ' absent.
                    WindowState = CType(.GetValue(cstrRWWindowState, FormWindowState.Normal), FormWindowState)
                    Location = New System.Drawing.Point(CInt(.GetValue(cstrRWLeft, 0)), CInt(.GetValue(cstrRWTop, 0)))
                    Size = New System.Drawing.Size(CInt(.GetValue(cstrRWWidth, MinimumSize.Width)), CInt(.GetValue(cstrRWHeight, MinimumSize.Height)))
                End If
                .Close()
            End With
            oRWindowKey = Nothing
        End If

        oOptionsKey = Registry.CurrentUser.CreateSubKey(cstrROptions)
        If Not oOptionsKey Is Nothing Then
            With oOptionsKey
                If .ValueCount > 0 Then
                    ' The unit is set before the size, so a kB size above the MB maximum is not
                    ' refused.
                    cboUnitSize.SelectedIndex = CInt(.GetValue(cstrROUnit, 0))
                    nudSize.Value = CInt(.GetValue(cstrROHowMany, cintMinKB))
                    tbcPanels.SelectedIndex = CInt(.GetValue(cstrROActivePanel, 0))
                End If
                .Close()
            End With
            oOptionsKey = Nothing
        End If

        oRFilesKey = Registry.CurrentUser.CreateSubKey(cstrRFiles)
        If Not oRFilesKey Is Nothing Then
            With oRFilesKey
                If .ValueCount > 0 Then
                    ' Each slot falls back to String.Empty, so the arrays never hold Nothing after
                    ' loading.
                    aUnionFiles(0) = CStr(.GetValue(cstrRFUnion1, String.Empty))
                    aUnionFiles(1) = CStr(.GetValue(cstrRFUnion2, String.Empty))
                    aUnionFiles(2) = CStr(.GetValue(cstrRFUnion3, String.Empty))
                    aUnionFiles(3) = CStr(.GetValue(cstrRFUnion4, String.Empty))
                    aUnionFiles(4) = CStr(.GetValue(cstrRFUnion5, String.Empty))
                    aDivideFiles(0) = CStr(.GetValue(cstrRFDivide1, String.Empty))
                    aDivideFiles(1) = CStr(.GetValue(cstrRFDivide2, String.Empty))
                    aDivideFiles(2) = CStr(.GetValue(cstrRFDivide3, String.Empty))
                    aDivideFiles(3) = CStr(.GetValue(cstrRFDivide4, String.Empty))
                    aDivideFiles(4) = CStr(.GetValue(cstrRFDivide5, String.Empty))
                End If
                .Close()
            End With
            oRFilesKey = Nothing
            ' Runs even when the key had no values, so empty lists hide both recent submenus at
            ' startup.
            SetDivideMenuText()
            SetUnionMenuText()
        End If
    End Sub

    Private Sub SaveRegistryInfo()

        Dim oRWindowKey As RegistryKey
        Dim oOptionsKey As RegistryKey
        Dim oRFilesKey As RegistryKey

        ' OpenSubKey with True returns a writable key, or Nothing when the key is missing, in
        ' which case that group is skipped.
        oRWindowKey = Registry.CurrentUser.OpenSubKey(cstrRWindow, True)
        If Not oRWindowKey Is Nothing Then
            With oRWindowKey
                ' WindowState and the unit index are stored as integers and the rest as strings;
                ' ReadRegistryInfo's CInt accepts both forms.
                .SetValue(cstrRWWindowState, CInt(WindowState))
                .SetValue(cstrRWLeft, Location.X.ToString)
                .SetValue(cstrRWTop, Location.Y.ToString)
                .SetValue(cstrRWHeight, Size.Height.ToString)
                .SetValue(cstrRWWidth, Size.Width.ToString)
                .Close()
            End With
            oRWindowKey = Nothing
        End If

        oOptionsKey = Registry.CurrentUser.OpenSubKey(cstrROptions, True)
        If Not oOptionsKey Is Nothing Then
            With oOptionsKey
                .SetValue(cstrROActivePanel, tbcPanels.SelectedIndex.ToString)
                .SetValue(cstrROUnit, cboUnitSize.SelectedIndex)
                .SetValue(cstrROHowMany, nudSize.Value.ToString)
                .Close()
            End With
            oOptionsKey = Nothing
        End If

        oRFilesKey = Registry.CurrentUser.OpenSubKey(cstrRFiles, True)
        If Not oRFilesKey Is Nothing Then
            With oRFilesKey
                .SetValue(cstrRFUnion1, aUnionFiles(0))
                .SetValue(cstrRFUnion2, aUnionFiles(1))
                .SetValue(cstrRFUnion3, aUnionFiles(2))
                .SetValue(cstrRFUnion4, aUnionFiles(3))
                .SetValue(cstrRFUnion5, aUnionFiles(4))
                .SetValue(cstrRFDivide1, aDivideFiles(0))
                .SetValue(cstrRFDivide2, aDivideFiles(1))
                .SetValue(cstrRFDivide3, aDivideFiles(2))
                .SetValue(cstrRFDivide4, aDivideFiles(3))
                .SetValue(cstrRFDivide5, aDivideFiles(4))
                .Close()
            End With
            oRFilesKey = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Always writes exactly five slots, matching the five-element arrays declared in Members.
    ''' </summary>
    Private Sub ClearArray(ByRef aArray() As String)
        Dim ctr As Integer
        For ctr = 0 To 4
            aArray(ctr) = String.Empty
        Next
    End Sub

    ''' <summary>
    ''' FindInArray has already moved the path to slot 0; the text shifts below are then
    ''' overwritten, as SetUnionMenuText rewrites every item from the array.
    ''' </summary>
    Private Sub NewUnionFile(ByVal strFilePath As String)
        Dim intIndex As Integer = FindInArray(aUnionFiles, strFilePath)
        If intIndex = 4 Then
            mniCombine5.Text = mniCombine4.Text
        End If
        If intIndex >= 3 Then
            mniCombine4.Text = mniCombine3.Text
        End If
        If intIndex >= 2 Then
            mniCombine3.Text = mniCombine2.Text
        End If
        If intIndex >= 1 Then
            mniCombine2.Text = mniCombine1.Text
        End If
        mniCombine1.Text = strFilePath
        SetUnionMenuText()
    End Sub

    ''' <summary>
    ''' Same update as NewUnionFile, applied to the split recent list and its menu.
    ''' </summary>
    Private Sub NewDivideFile(ByVal strFilePath As String)
        Dim intIndex As Integer = FindInArray(aDivideFiles, strFilePath)
        If intIndex = 4 Then
            mniDrop5.Text = mniDrop4.Text
        End If
        If intIndex >= 3 Then
            mniDrop4.Text = mniDrop3.Text
        End If
        If intIndex >= 2 Then
            mniDrop3.Text = mniDrop2.Text
        End If
        If intIndex >= 1 Then
            mniDrop2.Text = mniDrop1.Text
        End If
        mniDrop1.Text = strFilePath
        SetDivideMenuText()
    End Sub

    ''' <summary>
    ''' Moves strFilePath to slot 0 and returns where it was, or 4 when absent. E.g. A,B,C,D,E with
    ''' C gives C,A,B,D,E and returns 2; an absent X gives X,A,B,C,D and E drops out.
    ''' </summary>
    Private Function FindInArray(ByRef aArray() As String, ByVal strFilePath As String) As Integer
        Dim ctr As Integer
        Dim intMover As Integer = -1
        For ctr = 0 To 4
            If strFilePath = aArray(ctr) Then
                intMover = ctr
                ' Setting the counter to 4 ends the loop after the first match, so a duplicate
                ' path further down is left as it is.
                ctr = 4
            End If
        Next
        If intMover = -1 Then
            intMover = 4
        End If
        ' Each entry above the found slot moves one place down, overwriting the found or dropped
        ' entry, which leaves slot 0 free.
        For ctr = intMover To 1 Step -1
            aArray(ctr) = aArray(ctr - 1)
        Next
        aArray(0) = strFilePath
        FindInArray = intMover
    End Function

    ''' <summary>
    ''' Paths longer than 30 characters keep their first 3 and last 24 characters around ..., e.g. a
    ''' 40-character path shows characters 0 to 2, ..., then 16 to 39, 30 in all.
    ''' </summary>
    Private Function GetMenuText(ByVal strFileName As String) As String
        If strFileName.Length <= 30 Then
            GetMenuText = strFileName
        Else
            GetMenuText = strFileName.Substring(0, 3) & "..." & strFileName.Substring(strFileName.Length - 30 + 3 + 3)
        End If
    End Function

    Private Sub SetDivideMenuText()
        ' The whole submenu is hidden while slot 0 is empty. Slots 2 to 5 hide individually, so
        ' only filled slots can be clicked. The submenu is set first, as Mono's MenuItem
        ' passes a change of Visible on to the items under it.
        mniDropFiles.Visible = (aDivideFiles(0) <> String.Empty)
        ' Slot 0 itself is never hidden separately; it shows or hides with the submenu.
        mniDrop1.Text = GetMenuText(aDivideFiles(0))
        With mniDrop2
            .Text = GetMenuText(aDivideFiles(1))
            .Visible = (aDivideFiles(1) <> String.Empty)
        End With
        With mniDrop3
            .Text = GetMenuText(aDivideFiles(2))
            .Visible = (aDivideFiles(2) <> String.Empty)
        End With
        With mniDrop4
            .Text = GetMenuText(aDivideFiles(3))
            .Visible = (aDivideFiles(3) <> String.Empty)
        End With
        With mniDrop5
            .Text = GetMenuText(aDivideFiles(4))
            .Visible = (aDivideFiles(4) <> String.Empty)
        End With
    End Sub

    Private Sub SetUnionMenuText()
        ' Same scheme as SetDivideMenuText, applied to the join submenu and aUnionFiles.
        mniCombineFiles.Visible = (aUnionFiles(0) <> String.Empty)
        mniCombine1.Text = GetMenuText(aUnionFiles(0))
        With mniCombine2
            .Text = GetMenuText(aUnionFiles(1))
            .Visible = (aUnionFiles(1) <> String.Empty)
        End With
        With mniCombine3
            .Text = GetMenuText(aUnionFiles(2))
            .Visible = (aUnionFiles(2) <> String.Empty)
        End With
        With mniCombine4
            .Text = GetMenuText(aUnionFiles(3))
            .Visible = (aUnionFiles(3) <> String.Empty)
        End With
        With mniCombine5
            .Text = GetMenuText(aUnionFiles(4))
            .Visible = (aUnionFiles(4) <> String.Empty)
        End With
    End Sub

    Private Sub SelectFileToDrop(ByVal intWhich As Integer)
        ' A recent path whose file no longer exists only gets a warning, and the slot stays in the
        ' list.
        If aDivideFiles(intWhich) <> String.Empty AndAlso IO.File.Exists(aDivideFiles(intWhich)) Then
            ' Loads the path into the split tab, clears the fields that belonged to the previous
            ' job and switches to tab 0.
            txtFileToDrop.Text = aDivideFiles(intWhich)
            txtDestinationFolder.Text = String.Empty
            chkSaveInfoFile.Checked = False
            txtSaveInfoFile.Text = String.Empty
            tbcPanels.SelectedIndex = 0
        Else
            MessageBox.Show(Me, "Soubor určený k rozdělení nebyl nalezen!", "Varování", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub SelectFileToJoin(ByVal intWhich As Integer)
        ' Loads the path as the output file, clears the piece list and switches to tab 1; the file
        ' itself need not exist yet. An empty slot throws.
        If aUnionFiles(intWhich) <> String.Empty Then
            txtComposeFile.Text = aUnionFiles(intWhich)
            txtInfoFile.Text = String.Empty
            txtNewFile.Text = String.Empty
            lstFiles.Items.Clear()
            tbcPanels.SelectedIndex = 1
            btnUp.Enabled = False
            btnDown.Enabled = False
        Else
            Throw New Exception("Program ztratil svá interní data z registru!")
        End If
    End Sub

    Private Sub SetEnabledUpDown()
        With lstFiles
            ' Up needs an item above the selection and down one below it.
            btnUp.Enabled = (.SelectedIndex > 0 And .Items.Count > 0)
            btnDown.Enabled = (.SelectedIndex < .Items.Count - 1 And .Items.Count > 0)
        End With
    End Sub
#End Region

#Region "Shared methods"
    <STAThread()> Public Shared Sub Main()
        ' Starts the message loop with this form as the main window; the single-threaded apartment
        ' is what the Windows Forms dialogs expect.
        Application.Run(New frmMain)
    End Sub
#End Region

End Class
