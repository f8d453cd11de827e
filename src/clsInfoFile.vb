Imports System.IO
Imports System.Xml

''' <summary>
''' Třída starající se o generování, načítání, ukládání a další práci s informačním souborem.
''' </summary>
Public Class clsInfoFile
    ''' <summary>
    ''' These names are also the XML element names in the info file; renaming any of them stops
    ''' existing info files from loading.
    ''' </summary>
    Const cstrFile As String = "FileInfo"
    Const cstrItems As String = "ItemsInfo"
    Const cstrFName As String = "FileName"
    Const cstrFSize As String = "FileSize"
    Const cstrFItems As String = "FileItemsSize"
    Const cstrFUnit As String = "FileUnitSize"
    Const cstrFCount As String = "FilesCount"
    Const cstrIName As String = "ItemName"
    Const cstrISize As String = "ItemSize"
    Const cstrIIndex As String = "ItemIndex"

    ''' <summary>
    ''' Vytvoří prázdný informační soubor
    ''' </summary>
    Public Sub New()
        'Vytvoření dataových tabulek
        Dim oTable As New DataTable(cstrFile)
        ' Columns are added without a type, so they hold strings; numeric values are turned back
        ' into numbers with CInt, or CLng for the file size, when read.
        With oTable.Columns
            .Add(cstrFName)
            .Add(cstrFSize)
            .Add(cstrFItems)
            .Add(cstrFUnit)
            .Add(cstrFCount)
        End With
        'Přidám hlavičkovou tabulku
        oData.Tables.Add(oTable)

        oTable = New DataTable(cstrItems)
        With oTable.Columns
            .Add(cstrIName)
            .Add(cstrISize)
            .Add(cstrIIndex)
        End With
        'Přidám tabulku s informace o spojovaných souborech
        oData.Tables.Add(oTable)
    End Sub

    ''' <summary>
    ''' Uklidě, vyhodí používané objekty
    ''' </summary>
    Public Sub Dispose()
        ' After Dispose the DataSet is Nothing, so any later member call throws
        ' NullReferenceException.
        Try
            oData.Dispose()
        Finally
            oData = Nothing
        End Try
    End Sub

#Region "Privátní atributy"
    Private strInfoFileName As String = String.Empty
    Private strFileName As String = String.Empty
    Private lngSize As Long = 0
    Private intItemSize As Integer = 0
    Private strUnitSize As String = String.Empty
    Private oData As New DataSet
#End Region

    ''' <summary>
    ''' Jméno informačního souboru
    ''' </summary>
    Public ReadOnly Property InfoFileName() As String
        Get
            Return strInfoFileName
        End Get
    End Property

    ''' <summary>
    ''' Jméno spojeného souboru
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return strFileName
        End Get
    End Property

    ''' <summary>
    ''' Velikost spojeného souboru
    ''' </summary>
    Public ReadOnly Property Size() As Long
        Get
            Return lngSize
        End Get
    End Property

    ''' <summary>
    ''' Velikost dílčího / požadovaného souboru
    ''' </summary>
    Public ReadOnly Property ItemSize() As Integer
        Get
            Return intItemSize
        End Get
    End Property

    ''' <summary>
    ''' Jednotka velikosti dílčího / požadovaného souboru
    ''' </summary>
    Public ReadOnly Property UnitSize() As String
        Get
            Return strUnitSize
        End Get
    End Property

    ''' <summary>
    ''' Počet dílčích souborů spojených v informačním souboru
    ''' </summary>
    Public ReadOnly Property ItemCount() As Integer
        Get
            ' This counts the rows in the parts table, not the stored FilesCount value.
            Return oData.Tables(cstrItems).Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Vrátí souhrné informace o specifikovaném dílčím / požadovaném souboru
    ''' </summary>
    ''' <param name="intIndex">Index souboru o kterém chci dostat souhrné informace</param>
    Default Public ReadOnly Property Item(ByVal intIndex As Integer) As FileItemInfo
        Get
            Dim dr As DataRow
            ' intIndex is the zero-based row position, not the ItemIndex column; an index outside
            ' 0 to ItemCount - 1 throws IndexOutOfRangeException.
            dr = oData.Tables(cstrItems).Rows(intIndex)
            Dim ii As FileItemInfo
            ' A missing cell in the row makes CStr or CInt throw.
            ii.FileName = CStr(dr.Item(cstrIName))
            ii.FileSize = CInt(dr.Item(cstrISize))
            ii.ItemIndex = CInt(dr.Item(cstrIIndex))
            dr = Nothing
            Return ii
        End Get
    End Property

    ''' <summary>
    ''' Vytvoří nový informační soubor
    ''' </summary>
    ''' <param name="strNewFileInfo">U informačního souboru, který chci vytvořit</param>
    ''' <param name="strNewFileName">Jméno spojeného souboru</param>
    ''' <param name="lngNewSize">Velikost spojeného souboru</param>
    ''' <param name="intNewItemSize">Velikost jednotlivých dílčích / požadovaných souborů</param>
    ''' <param name="strNewUnitSize">Jednotka velikosti dílčího / požadovaného souboru (B, KB, MB, GB)</param>
    ''' <returns>True, pokud se vytvoření informačního byte povedlo , jinak false.</returns>
    Public Function Create(ByVal strNewFileInfo As String, ByVal strNewFileName As String, ByVal lngNewSize As Long, ByVal intNewItemSize As Integer, ByVal strNewUnitSize As String) As Boolean
        ' Any exception returns False, but the fields set before the failure keep their new
        ' values.
        Try
            'Nejprve je třeba vyčistit aktuální data
            Prepare()
            'Nastavení hodnoty pro pozdější použití se ziskem z objektu
            strInfoFileName = strNewFileInfo
            Dim dr As DataRow = oData.Tables(cstrFile).NewRow
            ' Only the name part is stored, without the directory, so the parts are later looked
            ' up by name in a given folder.
            Dim fi As New FileInfo(strNewFileName)
            With dr
                .Item(cstrFName) = fi.Name
                strFileName = fi.Name
                lngSize = lngNewSize
                .Item(cstrFSize) = lngNewSize
                intItemSize = intNewItemSize
                .Item(cstrFItems) = intNewItemSize
                strUnitSize = strNewUnitSize
                .Item(cstrFUnit) = strNewUnitSize
                ' FilesCount starts at 0; AddItem keeps it equal to the number of part rows.
                .Item(cstrFCount) = 0
            End With
            'Přidám vytvoření řádek do datové tabulky
            oData.Tables(cstrFile).Rows.Add(dr)
            'Vytvoření informačního souboru
            File.Create(strNewFileInfo).Close()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Do existující třídy načte informační soubor
    ''' </summary>
    ''' <param name="strNewInfoFileName">Jméno informačního souboru, který má být načten</param>
    ''' <returns>True, pokud se načtení informačního souboru povedlo, jinak false.</returns>
    Public Function Load(ByVal strNewInfoFileName As String) As Boolean
        Try
            'Nejprve je třeba vyčistit aktuální data
            Prepare()
            Dim oSettings As New XmlReaderSettings
            ' A document containing a DOCTYPE makes the read throw, so Load returns False.
            oSettings.DtdProcessing = DtdProcessing.Prohibit
            oSettings.XmlResolver = Nothing
            Using oReader As XmlReader = XmlReader.Create(strNewInfoFileName, oSettings)
                oData.ReadXml(oReader)
            End Using
            'Pokud se information dostaly do paměti, uložím si hlavičku do vhodných atributů
            'Nastavení hodnoty pro pozdější použití se ziskem z objektu
            strInfoFileName = strNewInfoFileName
            ' Only the first header row is used; a file without a FileInfo element throws here and
            ' Load returns False.
            With oData.Tables(cstrFile).Rows(0)
                strFileName = CStr(.Item(cstrFName))
                lngSize = CLng(.Item(cstrFSize))
                intItemSize = CInt(.Item(cstrFItems))
                strUnitSize = CStr(.Item(cstrFUnit))
            End With
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uloží informační soubor na daný disk
    ''' </summary>
    ''' <returns>True, pokud se informační soubor podaří uložit, jinak false.</returns>
    Public Function Save() As Boolean
        Try
            ' The path comes from Create or Load; before either has succeeded it is empty, the
            ' write throws and Save returns False.
            oData.WriteXml(strInfoFileName)
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Zkontroluje, zda jsou dílčí / požadované soubory v pořádku, nebo zda v adresáři jsou
    ''' </summary>
    ''' <param name="strDirectory">Aresář, v němž se nachází dílčí / požadované soubory</param>
    ''' <returns>Pokud vše v pořádku, pak vrací prázdný string, jinak popis chyby</returns>
    Public Function FileInfoCheck(ByVal strDirectory As String) As String
        ' An empty string means every part is present with the expected size; otherwise there is
        ' one line per problem, each ending in vbCrLf.
        Dim strErrMSG As String = ""
        If Directory.Exists(strDirectory) = True Then
            ' The backslash lets names be appended directly, e.g. "C:\parts" and "a.001" give
            ' "C:\parts\a.001".
            If strDirectory.EndsWith("\") = False Then strDirectory &= "\"
            For i As Integer = 0 To ItemCount - 1
                Dim ii As FileItemInfo = Item(i)
                If File.Exists(strDirectory & ii.FileName) = False Then
                    strErrMSG &= "Ve specifikovaném adresáři  chybí dílčí soubor " & ii.FileName & " !" & vbCrLf
                Else
                    Dim fi As New FileInfo(strDirectory & ii.FileName)
                    ' The length is in bytes and is compared with the size stored when the part
                    ' was added.
                    If fi.Length <> ii.FileSize Then strErrMSG &= "Dílčí soubor " & ii.FileName & " má jinou než očekávanou velikost!" & vbCrLf
                    fi = Nothing
                End If
            Next
        Else
            strErrMSG = "Specifikovaný adresář, v němž by se měli nacházet dílčí soubory, neexistuje!"
        End If
        Return strErrMSG
    End Function

    ''' <summary>
    ''' Vrací ListBox.ObjectCollection, obsahující seznam tokenů, které byly přidány do informačního souboru.
    ''' </summary>
    ''' <param name="oResult">Návratová hodnota, obsahuje seznam tokenů</param>
    ''' <returns>Boolean hodnota příznak úspěchu metody.</returns>
    Public Function GetListItem(ByRef oResult As ListBox.ObjectCollection) As Boolean
        Try
            ' The caller's collection is emptied first; if adding fails, the names added so far
            ' stay in it.
            oResult.Clear()
            For i As Integer = 0 To ItemCount - 1
                oResult.Add(oData.Tables(cstrItems).Rows(i)(cstrIName))
            Next
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Přidá do obsahu informačního souboru informace o dílčím / požadovaném souboru
    ''' </summary>
    ''' <param name="strItemFileName">Jméno dílčího / požadovaného souborů</param>
    ''' <param name="intItemFileSize">Velikost dílčího / požadovaného souboru</param>
    ''' <param name="intItemFileIndex">Pořadí dílčího / požadovaného souboru v seznamu dílčích / požadovaných souborů.</param>
    Public Sub AddItem(ByVal strItemFileName As String, ByVal intItemFileSize As Integer, ByVal intItemFileIndex As Integer)
        Dim dr As DataRow = oData.Tables(cstrItems).NewRow
        With dr
            .Item(cstrIName) = strItemFileName
            .Item(cstrISize) = intItemFileSize
            .Item(cstrIIndex) = intItemFileIndex
        End With
        oData.Tables(cstrItems).Rows.Add(dr)
        ' This needs the header row, so AddItem before a successful Create or Load throws.
        oData.Tables(cstrFile).Rows(0).Item(cstrFCount) = oData.Tables(cstrItems).Rows.Count
    End Sub

    ''' <summary>
    ''' Provede očistění objektu před načítáním dat do DataSetu
    ''' </summary>
    Private Sub Prepare()
        'Vyčištění dataových tabulek od dat
        With oData.Tables
            ' Only rows are cleared; the tables and columns stay, so ReadXml and Create fill the
            ' same structure.
            .Item(cstrFile).Clear()
            .Item(cstrItems).Clear()
        End With
    End Sub
End Class
