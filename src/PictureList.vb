' Builds and tracks the slideshow's picture list. ListRefresh scans the picture folder, optionally
' recursively, marks files from the fake-picture folder as Fake, and appends the groom and bride
' files last. Only non-fake items count toward AllShowCount, which sizes the shown-index record
' that ShowedItem fills and AllShowed compares against. It also draws random positions for the
' groom, bride and fake picture; ListRefresh must run first, and ShowRefresh later resets shown
' state without rescanning.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.IO

Public Class PictureList
    ''' <summary>
    ''' Holds PictureItem objects only; the indexers cast each element, and the XmlArrayItem
    ''' attribute on Items lets XmlSerializer read and write them as that type.
    ''' </summary>
    Private PictureAry As New ArrayList

    ''' <summary>ファイル名と表示状態を管理するクラス型配列(要素ごとにプロパティを設定)</summary>
    ''' <returns>ArrayListオブジェクト</returns>
    <System.Xml.Serialization.XmlArrayItem(Type:=GetType(PictureItem))> _
    Public Property Items() As ArrayList
        Get
            Return PictureAry
        End Get
        Set(ByVal value As ArrayList)
            PictureAry = value
        End Set
    End Property
    ''' <summary>コレクションの各要素を取得(ファイル名:FileName、表示状態:Show)</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property Items(ByVal index As Integer) As PictureItem
        Get
            Return DirectCast(PictureAry.Item(index), PictureItem)
        End Get
    End Property
    ''' <summary>Items(index)と同じ要素を返す既定のプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Default Public ReadOnly Property Item(ByVal index As Integer) As PictureItem
        Get
            Return Me.Items(index)
        End Get
    End Property
    Private AllShowCount As Integer 'すべてのファイル数

    Private pShowedCount As Integer

    ''' <summary>現在表示中の画像数</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ShowedCount() As Integer
        Get
            Return pShowedCount
        End Get
    End Property

    ''' <summary>表示すべき画像が残っているか否か</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property AllShowed() As Boolean
        Get
            ' With no countable pictures AllShowCount is 0, so this is True at once; a count
            ' pushed past AllShowCount still reads True.
            Return (pShowedCount >= AllShowCount)
        End Get
    End Property

    ''' <summary>
    ''' Starts with one slot set to -1 in New; ListRefresh resizes it to AllShowCount slots, with -1
    ''' marking an unused slot.
    ''' </summary>
    Private pShowedList(0) As Integer
    ''' <summary>現在表示中の画像の配列インデックス</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property ShowedList() As Integer()
        Get
            Return pShowedList
        End Get
    End Property

    ''' <summary>ShowedListに配列インデックスを追加し、項目の表示状態を変更する</summary>
    Public WriteOnly Property ShowedItem() As Integer
        Set(ByVal value As Integer)
            ' No duplicate check: a repeated index is counted again. Once pShowedList is full it
            ' grows by one, so draws past AllShowCount are recorded too.
            Me.Items(value).Show = True 'Showフィールドを設定
            ' Slots fill in draw order, so ShowedList(k) is the list index of the (k+1)th picture
            ' shown.
            If Me.ShowedCount >= pShowedList.Length Then ReDim Preserve pShowedList(Me.ShowedCount)
            pShowedList(Me.ShowedCount) = value
            pShowedCount += 1 'ShowedCountフィールドをインクリメント
        End Set
    End Property

    ''' <summary>
    ''' ShowTimingSet sets -1 here when no groom picture is scheduled; the same holds for BrideShow
    ''' and, in SlipTimingSet, SlipShow.
    ''' </summary>
    Private GroomShow As Integer
    ''' <summary>表示すべき花婿画像の先頭からの位置</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property GroomShowIndex() As Integer
        Get
            Return GroomShow
        End Get
    End Property

    Private BrideShow As Integer
    ''' <summary>表示すべき花嫁画像の先頭からの位置</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property BrideShowIndex() As Integer
        Get
            Return BrideShow
        End Get
    End Property

    Private SlipShow As Integer
    ''' <summary>表示すべき間違い画像の先頭からの位置</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property SlipShowIndex() As Integer
        Get
            Return SlipShow
        End Get
    End Property

    ''' <summary>クラスの新しいインスタンスを初期化します。</summary>
    Public Sub New()
        PictureAry.Clear()
        AllShowCount = 0
        pShowedCount = 0
        pShowedList(0) = -1
        GroomShow = -1
        BrideShow = -1
    End Sub

    ''' <summary>
    ''' Rescans and resets the list and counters; the random positions are drawn only when at least
    ''' one countable picture is found.
    ''' </summary>
    Public Sub ListRefresh(ByVal PictureFolder As String, ByVal SubFolder As Boolean, ByVal GroomFile As String, ByVal BrideFile As String, _
                           ByVal GroomNumber As Integer, ByVal BrideNumber As Integer, ByVal FakeFolder As String, ByVal SlipFrequency As Integer)

        If Not IO.Directory.Exists(PictureFolder) Then
            MessageBox.Show("指定のフォルダは存在しません。" & VB.vbCrLf & "正しいフォルダを指定してください。", _
                "フォルダ指定不適切", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Exit Sub
        End If

        'If picturefolder = fakefolder, clear fakefolder name
        If PictureFolder = FakeFolder Then
            FakeFolder = ""
        End If

        'clear all list and counter
        PictureAry.Clear()
        AllShowCount = 0

        Dim AllFiles As New ArrayList
        Call GetAllFiles(PictureFolder, SearchList.Split(New Char() {";"c}), AllFiles, SubFolder)

        ' GetAllFiles leaves the wait cursor on; this restores the normal one.
        Cursor.Current = Cursors.Default

        'picture file add to list
        Dim TempName As String
        For Each TempName In AllFiles
            ' Groom and bride files are skipped by exact, case-sensitive path comparison and added
            ' once at the end, so their indexes follow all folder pictures.
            If Not TempName = GroomFile And Not TempName = BrideFile Then
                Dim TempItem As PictureItem
                ' Only files whose own folder equals FakeFolder are fake; they stay in the list
                ' but are not counted. Example: 9 ordinary files plus 2 in a fake subfolder give
                ' 11 items and AllShowCount 9, before groom and bride.
                If System.IO.Path.GetDirectoryName(TempName) <> FakeFolder Then
                    TempItem = New PictureItem(TempName, False)
                    PictureAry.Add(TempItem)
                    AllShowCount += 1
                Else
                    TempItem = New PictureItem(TempName, True)
                    PictureAry.Add(TempItem)
                End If
            End If
        Next

        'メクラフォルダを指定された場合
        If Directory.Exists(FakeFolder) Then
            ' The fake folder needs its own, non-recursive scan unless the recursive scan above
            ' already reached it, that is, unless SubFolder is set and the fake folder lies below
            ' the picture folder.
            If Not SubFolder OrElse Not CheckSubFolder(PictureFolder, FakeFolder) Then
                'サブフォルダ扱いでない、またはメクラフォルダが写真フォルダ配下にない場合
                'メクラフォルダ内のファイル名を取得
                AllFiles.Clear()
                Call GetAllFiles(FakeFolder, SearchList.Split(New Char() {";"c}), AllFiles, False)

                Cursor.Current = Cursors.Default

                Dim TempName2 As String
                For Each TempName2 In AllFiles
                    If Not TempName2 = GroomFile And Not TempName2 = BrideFile Then
                        Dim TempItem As PictureItem
                        TempItem = New PictureItem(TempName2, True)
                        PictureAry.Add(TempItem)
                    End If
                Next
            End If
        End If

        If IO.File.Exists(GroomFile) Then
            Dim TempItem2 As New PictureItem(GroomFile, False)
            PictureAry.Add(TempItem2)
            AllShowCount += 1
        Else
            ' A missing file sets the local count to -1, so ShowTimingSet schedules no position
            ' for it.
            GroomNumber = -1
        End If
        If IO.File.Exists(BrideFile) Then
            Dim TempItem2 As New PictureItem(BrideFile, False)
            PictureAry.Add(TempItem2)
            AllShowCount += 1
        Else
            BrideNumber = -1
        End If

        pShowedCount = 0
        ' One slot per countable picture, all -1; with AllShowCount 0 this is an empty array.
        ReDim Me.pShowedList(AllShowCount - 1)
        For i As Integer = 0 To Me.pShowedList.Length - 1
            Me.pShowedList(i) = -1
        Next

        If AllShowCount = 0 Then
            'ファイルが1つもない場合
            MessageBox.Show("表示可能な画像ファイルが見つかりませんでした。" & VB.vbCrLf & _
                "画像ファイルを含むフォルダを指定しなおしてください。", _
                "リスト作成エラー", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ShowTimingSet(GroomNumber, BrideNumber) '新郎か新婦のタイミングを決める
        SlipTimingSet(0, SlipFrequency) '間違い画像のタイミングを決める
    End Sub

    ''' <summary>
    ''' Adds matching files to files, recursing into every subfolder when subFolder is set. An
    ''' exception shows a message and ends that folder's scan, but files already added stay and the
    ''' parent's loop goes on to its next subfolder.
    ''' </summary>
    Private Sub GetAllFiles(ByVal folder As String, ByVal searchPattern As String(), _
                            ByRef files As ArrayList, Optional ByVal subFolder As Boolean = False)
        Try
            Dim tempList() As String
            For Each sPattern As String In searchPattern
                '目的のファイルを取得
                tempList = IO.Directory.GetFiles(folder, sPattern)
                ' "*.tif" also finds ".tiff" files, which "*.tiff" finds again; each is kept once.
                For Each tempFile As String In tempList
                    If Not files.Contains(tempFile) Then files.Add(tempFile)
                Next
            Next
            If subFolder Then
                'サブフォルダを格納する変数
                Dim directories() As String = _
                        System.IO.Directory.GetDirectories(folder)
                ' サブフォルダにさらにサブフォルダがあれば、再帰処理
                For Each directory As String In directories
                    Call GetAllFiles(directory, searchPattern, files, subFolder)
                Next
            End If
            ' Set after each folder, with DoEvents letting the window repaint during long scans.
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first search for a path string exactly equal to SubFolder anywhere below ParentFolder;
    ''' a difference in case or a trailing separator means no match.
    ''' </summary>
    Private Function CheckSubFolder(ByVal ParentFolder As String, ByVal SubFolder As String) As Boolean
        Dim directories() As String = _
                System.IO.Directory.GetDirectories(ParentFolder)
        ' サブフォルダにさらにサブフォルダがあれば、再帰処理
        For Each curDir As String In directories
            If SubFolder = curDir Then
                Return True
            Else
                If CheckSubFolder(curDir, SubFolder) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clears every Show flag and the shown record and draws new groom and bride positions, keeping
    ''' the list and AllShowCount; the fake position is left as it was.
    ''' </summary>
    Public Sub ShowRefresh(ByVal GroomNumber As Integer, ByVal BrideNumber As Integer, ByVal SlipFrequency As Integer)
        '全ファイルの表示状態をリセット
        For Each CurItem As PictureItem In PictureAry
            CurItem.Show = False
        Next
        pShowedCount = 0
        For i As Integer = 0 To pShowedList.Length - 1
            pShowedList(i) = -1
        Next

        ShowTimingSet(GroomNumber, BrideNumber)
    End Sub

    ''' <summary>
    ''' GroomShow is drawn from 0 to GroomNum - 1 and BrideShow from 0 to BrideNum - 1, redrawn
    ''' until the two differ.
    ''' </summary>
    Private Sub ShowTimingSet(ByVal GroomNum As Integer, ByVal BrideNum As Integer)
        Dim tempRnd As New Random
        '新郎新婦の開始位置を乱数で設定
        If GroomNum > 0 Then
            GroomShow = tempRnd.Next(GroomNum)
        Else
            GroomShow = -1
        End If
        If BrideNum > 0 Then
            ' With BrideNum 1 every draw is 0, so after a groom draw of 0 the loop below would
            ' never end; the bride goes to 1 instead.
            If GroomShow = 0 And BrideNum = 1 Then
                BrideShow = 1
            Else
                Do
                    BrideShow = tempRnd.Next(BrideNum)
                Loop Until GroomShow <> BrideShow '花婿と花嫁の割合が同じくらいならランダム要素を残す
            End If
        Else
            BrideShow = -1
        End If
        '新郎新婦の位置が重複していない
    End Sub

    ''' <summary>間違い画像の開始位置と表示タイミングを設定</summary>
    ''' <param name="StartIndex">開始位置を後ろにずらすインデックス数</param>
    Public Sub SlipTimingSet(ByVal StartIndex As Integer, ByVal SlipFreq As Integer)
        ' The window starts at StartIndex + CInt((5 - f) * 1.5) and is CInt(0.5714 f² - 8.1429 f +
        ' 28) wide, Next excluding its top. Example: f 1 gives 6 to 25, f 3 gives 3 to 11, f 5
        ' gives 0 or 1; f 2 starts at 4 because CInt rounds 4.5 to even.
        Dim tempRnd As New Random
        ' Zero or less disables the fake picture; values above 5 are treated as 5.
        If SlipFreq <= 0 Then
            SlipShow = -1
            Exit Sub
        ElseIf SlipFreq > 5 Then
            SlipFreq = 5
        End If
        '間違い画像の開始位置を乱数で設定
        StartIndex += CInt((5 - SlipFreq) * 1.5)
        '間違い画像の開始位置を乱数で設定
        SlipShow = tempRnd.Next(StartIndex, StartIndex + CInt(0.5714 * (SlipFreq ^ 2) - 8.1429 * SlipFreq + 28))
    End Sub

    Private Function WriteXml(FileName As String) As DialogResult

    End Function

    ''' <summary>
    ''' One list entry: the path, whether it has been shown, and whether it comes from the
    ''' fake-picture folder.
    ''' </summary>
    Public Class PictureItem
        'ファイル名を格納
        Public FileName As String
        'ファイルが表示されているか否か
        Public Show As Boolean
        'ファイルがメクラ表示対象かどうか
        Public Fake As Boolean

        Public Sub New()
            FileName = ""
            Show = False
            Fake = False
        End Sub
        Public Sub New(ByVal fileName As String, Optional ByVal fake As Boolean = False)
            Me.FileName = fileName
            Me.Fake = fake
        End Sub
    End Class

End Class
