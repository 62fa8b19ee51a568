' Holds every user option of the slideshow as public fields and properties, and saves or loads the
' whole object as UTF-8 XML with XmlSerializer. Values the serializer cannot write directly are
' mirrored by plain properties backed by private fields: the Font is rebuilt from its name, size
' and style, and the Color is kept as one ARGB integer. Startup reads the file into the shared
' instance only when it exists, and shutdown writes it back, so a first run starts from field
' defaults.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports System.Xml.Serialization

Public Class AppSettings

    ''' <summary>
    ''' ButtonForm holds one of these; XmlSerializer writes the member name as text, so renaming a
    ''' member stops saved files that use the old name from loading.
    ''' </summary>
    Public Enum FormType
        Ellipse
        Heart
        Strings
        Square
    End Enum

    ''' <summary>メインフォームの大きさを格納する</summary>
    Public MainSize As Size
    ''' <summary>メインフォームの位置を格納する</summary>
    Public MainLocation As Point
    ''' <summary>リストフォームの大きさを格納する</summary>
    Public ListSize As Size
    ''' <summary>リストフォームの位置を格納する</summary>
    Public ListLocation As Point
    ''' <summary>Top Most status</summary>
    Public ListTopMost As Boolean
    ''' <summary>表示する写真が入ったフォルダ</summary>
    Public PictureFolder As String
    ''' <summary>メクラ写真が入ったフォルダ</summary>
    Public FakePictureFolder As String

    ''' <summary>SubFolderをリスト対象とするか否か</summary>
    Public SubFolder As Boolean
    ''' <summary>写真を拡大表示するか否か</summary>
    Public Zoom As Boolean
    ''' <summary>写真を回転させて表示するか否か</summary>
    Public Effect As Boolean
    ''' <summary>シャッフルの継続をするかどうか</summary>
    Public OneTime As Boolean
    ''' <summary>メクラ cntr</summary>
    Public Slip As Integer
    ''' <summary>シャッフル時の表示間隔</summary>
    Public ShuffleSpeed As Integer
    ''' <summary>表示する写真のファイル名を表示する</summary>
    Public ShowName As Boolean
    ''' <summary>新郎の写真</summary>
    Public GroomPicture As String
    ''' <summary>新郎の写真を表示する回数</summary>
    Public GroomNum As Integer
    ''' <summary>新婦の写真</summary>
    Public BridePicture As String
    ''' <summary>新婦の写真を表示する回数</summary>
    Public BrideNum As Integer
    ''' <summary>写真の名前の文字のフォント</summary>
    <XmlIgnore()>
    Public Property ImgNameFont() As Font
        Set(ByVal value As Font)
            snFont = value
        End Set
        Get
            Return snFont
        End Get
    End Property
    ''' <summary>フォント名</summary>
    Public Property ImgNameFontName() As String
        Set(value As String)
            ' Each font setter builds a new Font from the current one's other parts; this one
            ' keeps the size but drops the style, so a style must be set after the name to
            ' survive. With no font yet, size 9 is used.
            If Not snFont Is Nothing Then
                snFont = New Font(value, snFont.Size)
            Else
                snFont = New Font(value, 9)
            End If
        End Set
        Get
            Return snFont.Name
        End Get
    End Property
    ''' <summary>フォントサイズ</summary>
    Public Property ImgNameFontSize() As Single
        Set(value As Single)
            If Not snFont Is Nothing Then
                snFont = New Font(snFont.Name, value)
            Else
                snFont = New Font("MS UI Gothic", value)
            End If
        End Set
        Get
            Return snFont.Size
        End Get
    End Property
    ''' <summary>
    ''' XmlSerializer writes FontStyle as flag names, such as "Bold Italic" for a combined style.
    ''' </summary>
    Public Property ImgNameFontStyle() As FontStyle
        Set(value As FontStyle)
            If Not snFont Is Nothing Then
                snFont = New Font(snFont.Name, snFont.Size, value)
            Else
                snFont = New Font("MS UI Gothic", CInt(value))
            End If
        End Set
        Get
            Return snFont.Style
        End Get
    End Property
    ''' <summary>写真の名前の文字のフォントの色</summary>
    <XmlIgnore()>
    Public Property ImgNameFontColor() As Color
        Set(ByVal value As Color)
            snfColor = value
        End Set
        Get
            Return snfColor
        End Get
    End Property
    ''' <summary>
    ''' Carries the color into the XML under the element name ImgNameFontColor, because the Color
    ''' property itself is ignored there; it round-trips through ToArgb and FromArgb, so opaque
    ''' white is stored as -1.
    ''' </summary>
    <XmlElement("ImgNameFontColor")>
    Public Property FontColorARGB As Integer
        Set(value As Integer)
            snfColor = Color.FromArgb(value)
        End Set
        Get
            Return snfColor.ToArgb
        End Get
    End Property
    ''' <summary>写真の背景色 RGB</summary>
    Public BackColor As Integer
    ''' <summary>ボタンの色 RGB</summary>
    Public ButtonColor As Integer
    ''' <summary>ボタンの形</summary>
    Public ButtonForm As AppSettings.FormType
    ''' <summary>停止ボタンの状態 廃止予定</summary>
    Public StopButton As Boolean
    ''' <summary>音を出すかどうか</summary>
    Public Sound As Boolean
    ''' <summary>シャッフル表示終了時の音</summary>
    Public FinishSound As String
    ''' <summary>シャッフル中の音</summary>
    Public ShuffleSound As String
    Public ShuffleSoundLoop As Boolean
    ''' <summary>メクラ画像時の音</summary>
    Public SlipSound As String

    Private snFont As Font
    Private snfColor As Color

    ''' <summary>設定を保存する</summary>
    ''' <returns>処理結果</returns>
    Public Function WriteXml() As DialogResult
        ' Saves to the module-level SettingsFile path, which startup sets to ObleZa_Setting.xml
        ' beside the executable.
        Return WriteXml(SettingsFile)
    End Function

    Public Function WriteXml(ByVal FileName As String) As DialogResult
        Try
            ' False overwrites any existing file; open failures go to the outer Catch, serializer
            ' errors to the inner one, and the writer is still closed in Finally.
            Dim myStreamWriter As New StreamWriter(FileName, False, System.Text.Encoding.UTF8)

            Try
                'Create an XmlSerializer for the AppSettings type.
                Dim mySerializer As New XmlSerializer(GetType(AppSettings))

                ' Serialize this instance of the AppSettings class to 
                ' to the stream.
                mySerializer.Serialize(myStreamWriter, Me)


                ' On either failure a message is shown and the function ends without Return, so
                ' the caller gets DialogResult's default, None, instead of OK.
                Return DialogResult.OK
            Catch ex As Exception
                MessageBox.Show(ex.Message, "えらー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Finally
                myStreamWriter.Close()
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "構成設定ファイル 出力エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Function ReadXml(ByRef obj As AppSettings) As DialogResult
        Return ReadXml(SettingsFile, obj)
    End Function
    ''' <summary>
    ''' obj is ByRef because deserializing creates a new AppSettings rather than filling this one;
    ''' startup passes the shared clsSettings itself, so that global is replaced. On failure obj is
    ''' left as it was.
    ''' </summary>
    Public Function ReadXml(ByVal FileName As String, ByRef obj As AppSettings) As DialogResult
        Try
            Dim myStreamReader As New StreamReader(FileName)

            Try
                'Create an XmlSerializer for the AppSettings type.
                Dim mySerializer As New XmlSerializer(GetType(AppSettings))

                ' Members absent from the file keep the new object's defaults, not the caller's
                ' current values.
                obj = CType(mySerializer.Deserialize(myStreamReader), AppSettings)

                Return DialogResult.OK
            Catch ex As Exception
                MessageBox.Show(ex.Message, "えらー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Finally
                myStreamReader.Close()
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.Message & VbCrLf & VbCrLf & FileName & VbCrLf & "を他のプロセスが使用している可能性があります。", "構成設定ファイル 読込エラー", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
