Imports Microsoft.Win32
Imports FileRS.FileRSLogic

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shows the real frmMain with no stored settings, answers its message boxes and makes test files.
''' </summary>
Friend Module FormHelper
    Friend Function ShowMain(Optional ByVal blnClearSettings As Boolean = True) As frmMain
        If blnClearSettings Then Registry.CurrentUser.DeleteSubKeyTree("Software\JALVAVIO-Soft\FileRS", False)
        Dim oForm As New frmMain
        oForm.Show()
        Application.DoEvents()
        Return oForm
    End Function

    ''' <summary>
    ''' Runs oAction while a timer answers every message box: questions ("Otázka") with
    ''' oAnswer, all others with OK. Returns each box as "caption: text" (Mono's MessageBoxForm keeps
    ''' its text in the field msgbox_text).
    ''' </summary>
    Friend Function Answering(ByVal oAnswer As DialogResult, ByVal oAction As Action) As List(Of String)
        Dim lstBoxes As New List(Of String)
        Using oTimer As New Timer With {.Interval = 50}
            AddHandler oTimer.Tick, Sub()
                                        For Each oForm As Form In Application.OpenForms
                                            If oForm.GetType.Name = "MessageBoxForm" AndAlso oForm.DialogResult = DialogResult.None Then
                                                Dim oField = oForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                lstBoxes.Add(oForm.Text & ": " & CStr(oField.GetValue(oForm)))
                                                oForm.DialogResult = If(oForm.Text = "Otázka", oAnswer, DialogResult.OK)
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            oTimer.Start()
            oAction()
        End Using
        Return lstBoxes
    End Function

    ''' <summary>A new empty folder under the temp path.</summary>
    Friend Function NewFolder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "FileRSTests", Guid.NewGuid.ToString("N"))).FullName
    End Function

    ''' <summary>Writes intLength bytes that differ from piece to piece and returns the path.</summary>
    Friend Function MakeFile(ByVal strPath As String, ByVal intLength As Integer) As String
        IO.File.WriteAllBytes(strPath, Enumerable.Range(0, intLength).Select(Function(i) CByte((i * 7 + i \ 1000) Mod 256)).ToArray())
        Return strPath
    End Function

    ''' <summary>Splits strSource into 10 kB pieces in strOut with an info file, answering Yes.</summary>
    Friend Function Split(ByVal oForm As frmMain, ByVal strSource As String, ByVal strOut As String) As List(Of String)
        oForm.tbcPanels.SelectedIndex = 0
        oForm.txtFileToDrop.Text = strSource
        oForm.txtDestinationFolder.Text = strOut
        oForm.cboUnitSize.SelectedIndex = 1
        oForm.nudSize.Value = 10
        oForm.chkSaveInfoFile.Checked = True
        Return Answering(DialogResult.Yes, AddressOf oForm.btnDrop.PerformClick)
    End Function

    ''' <summary>Selects the join tab and adds each piece through txtNewFile and btnAdd.</summary>
    Friend Sub AddPieces(ByVal oForm As frmMain, ByVal ParamArray aPaths() As String)
        oForm.tbcPanels.SelectedIndex = 1
        For Each strPath In aPaths
            oForm.txtNewFile.Text = strPath
            oForm.btnAdd.PerformClick()
        Next
    End Sub
End Module
