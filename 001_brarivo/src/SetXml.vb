' Creates and edits small XML files on disk. One method writes a new file holding only an empty
' root element, two load a file, change every node an XPath expression selects and save it back,
' and one joins the selected nodes' text. Each call works on the file directly and keeps no state,
' so a file must already exist, as setDocument makes it, before elements or values are added.
' Failures do not throw: they are written as a tab-separated line to the daily log through a new
' MyFunc and reported as False or Nothing.
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports System.Text

Public Class SetXml
    '********************************************************************
    '★★★XmlDocument作成★★★
    '********************************************************************
    Public Function setDocument(ByVal XmlFilePath As String _
                                , ByVal XmlElement As String) As Boolean
        Try
            ' XmlWriter.Create replaces any existing file at XmlFilePath, so calling this on a
            ' populated file leaves only the empty root.
            Dim xmlSettings As New System.Xml.XmlWriterSettings()
            'エンコーディングを指定
            xmlSettings.Encoding = System.Text.Encoding.UTF8
            '改行する
            xmlSettings.Indent = True
            'インデントはタブ
            xmlSettings.IndentChars = (vbTab)

            'XmlWriterオブジェクトを作成する
            Dim xw As System.Xml.XmlWriter = System.Xml.XmlWriter.Create( _
                XmlFilePath, xmlSettings)

            '<root>要素を書き込む
            xw.WriteStartElement(XmlElement)
            '</root>要素を閉じる
            xw.WriteEndElement()

            '閉じる
            xw.Close()
            Return True
        Catch ex As Exception
            Dim myFunc As New MyFunc
            ' A new MyFunc for each failure means this log write does not share the instance lock
            ' with other MyFunc objects.
            myFunc.CreateLog("Exception" & vbTab & Me.GetType().ToString() & ".setDocument" & vbTab & ex.Message)
            Return False
        End Try
    End Function
    '********************************************************************
    '★★★Xml要素追加★★★
    '********************************************************************
    Public Function setElement(ByVal XmlFilePath As String _
                                , ByVal XmlElementPath As String _
                                , ByVal XmlElement As String _
                                , ByVal XmlValue As String) As Boolean
        Dim fs As IO.FileStream = Nothing
        Try


            Dim Xml As New XmlDocument()
            ' With no resolver, external DTDs and entities referenced by the file are not fetched
            ' during loading.
            Xml.XmlResolver = Nothing
            ' Opened for ReadWrite with default sharing, so while the document is being changed,
            ' other processes can read the file but not write it; that is why the stream is closed
            ' before Save writes to the same path.
            fs = New IO.FileStream(XmlFilePath, IO.FileMode.Open, IO.FileAccess.ReadWrite)
            Xml.Load(fs)

            '要素を追加する対象の要素をすべて検索
            Dim nodes As XmlNodeList = Xml.SelectNodes(XmlElementPath)
            ' Every node that XmlElementPath selects gets its own new child, appended after its
            ' existing children. When nothing matches, the document is still saved as loaded.
            For Each node As XmlNode In nodes
                '新しい要素を作成
                Dim newElement As System.Xml.XmlElement = Xml.CreateElement(XmlElement)
                '要素を追加
                node.AppendChild(newElement)
                '追加した要素に値を設定
                newElement.InnerText = XmlValue
            Next

            'ファイルを閉じる
            fs.Close()
            '上書き保存
            Xml.Save(XmlFilePath)
            Return True
        Catch ex As Exception
            ' The stream is also closed here, because an error can occur before the Close above
            ' and would otherwise leave the file held.
            If Not fs Is Nothing Then fs.Close()
            Dim myFunc As New MyFunc
            myFunc.CreateLog("Exception" & vbTab & Me.GetType().ToString() & ".setElement" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    '********************************************************************
    '★★★値の設定★★★
    '********************************************************************
    Public Function setValue(ByVal XmlFilePath As String _
                             , ByVal XmlElementPath As String _
                             , ByVal XmlValue As String) As Boolean
        Dim fs As IO.FileStream = Nothing
        Try

            Dim Xml As New XmlDocument()
            Xml.XmlResolver = Nothing
            fs = New IO.FileStream(XmlFilePath, IO.FileMode.Open, IO.FileAccess.ReadWrite)
            Xml.Load(fs)

            '値を設定する要素をすべて検索
            Dim nodes As XmlNodeList = Xml.SelectNodes(XmlElementPath)
            ' InnerText replaces all of a node's content, child elements included, with the given
            ' text, which is stored escaped.
            For Each node As XmlNode In nodes

                '要素に値を設定
                node.InnerText = XmlValue
            Next

            'ファイルを閉じる
            fs.Close()
            '上書き保存
            Xml.Save(XmlFilePath)
            Return True
        Catch ex As Exception
            If Not fs Is Nothing Then fs.Close()
            Dim myFunc As New MyFunc
            myFunc.CreateLog("Exception" & vbTab & Me.GetType().ToString() & ".setValue" & vbTab & ex.Message)
            Return False
        End Try
    End Function

    '********************************************************************
    '★★★値の読み込み★★★
    '********************************************************************
    Public Function getValue(ByVal XmlFilePath As String, ByVal XmlElementPath As String) As String
        Try

            Dim Xml As New XmlDocument()
            Xml.XmlResolver = Nothing
            ' Loads by path without holding a stream, since only reading is needed.
            Xml.Load(XmlFilePath)
            ' ドキュメント内の対象要素を全て取得する
            Dim Nodes As XmlNodeList = Xml.SelectNodes(XmlElementPath)

            Dim tmpVal As String = Nothing
            ' 取得した要素全てを調べる
            Dim objNode As XmlNode
            ' The texts of all matches are joined with Environment.NewLine. The Nothing test is
            ' also true for an empty string, so empty texts before the first non-empty one are
            ' dropped: matches "" then "b" give "b", while "a" then "" give "a" followed by a
            ' newline. No match returns Nothing.
            For Each objNode In Nodes
                ' 値を読み込む
                If tmpVal = Nothing Then
                    tmpVal = objNode.InnerText
                Else
                    tmpVal = tmpVal & Environment.NewLine & objNode.InnerText
                End If

            Next objNode
            Return tmpVal
        Catch ex As Exception
            Dim myFunc As New MyFunc
            myFunc.CreateLog("Exception" & vbTab & Me.GetType().ToString() & ".getValue" & vbTab & ex.Message)
            Return Nothing
        End Try
    End Function
End Class
