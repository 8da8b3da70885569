' Fills a Windows Forms TreeView from an XML file and writes its nodes back out, in one of two
' shapes chosen by a Boolean flag. With the flag set, only elements named by xmlElementName become
' nodes, and their attributes, named by the four xmlAttName properties, fill Text, Tag, ImageIndex
' and SelectedImageIndex. Without the flag, every element becomes a node titled by its name, and
' text content becomes child nodes. loadXml streams the file with an XmlReader while tracking the
' currently open node, and saveXml recurses through saveNodes with an XmlWriter. The parameterless
' loadXml instead builds the tree from an XmlDocument via makeTree, and FileNameEditorSub gives
' xmlPath an XML-only file picker in the designer.
Imports System.ComponentModel
Imports System.Xml
Imports System.IO
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' XMLから読み込み、生成したTreeViewを作成します。
''' </summary>
Public Class XmlTreeView
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' Path read by both loadXml overloads; while it is empty or names no existing file, loading
    ''' does nothing.
    ''' </summary>
    Private _xmlFilePath As String = String.Empty
    ''' <summary>
    ''' Element name and attribute names that map XML to node properties; saveNodes writes the same
    ''' names, so changing them between a save and a load makes the load skip or ignore that data.
    ''' </summary>
    Private _xmlElementName As String = String.Empty
    Private _xmlAttNameText As String = String.Empty
    Private _xmlAttNameTag As String = String.Empty
    Private _xmlAttNameImageindex As String = String.Empty
    Private _xmlAttNameSelectedImageIndex As String = String.Empty

    ''' <summary>
    ''' Sets the same defaults that the DefaultValue attributes declare, so the designer does not
    ''' serialize unchanged values.
    ''' </summary>
    Public Sub New()
        With Me
            ._xmlElementName = "Node"
            ._xmlAttNameText = "Text"
            ._xmlAttNameTag = "Tag"
            ._xmlAttNameImageindex = "Imageindex"
            ._xmlAttNameSelectedImageIndex = "SelectedImageIndex"
        End With
    End Sub

    ''' <summary>
    ''' TreeViewに読み込むXMLファイル
    ''' </summary>
    <Category("動作"), _
     Description("TreeViewコントロールに表示するXMLファイルのパスを指定します。"), _
     Editor(GetType(FileNameEditorSub), GetType(UITypeEditor))> _
    Public Property xmlPath() As String
        Get
            Return Me._xmlFilePath
        End Get
        Set(ByVal value As String)
            Me._xmlFilePath = value
        End Set
    End Property

    ''' <summary>
    ''' 読み込んだXMLからTreeViewコントロールのノードを
    ''' 判断するための要素名
    ''' </summary>
    <Category("動作"), _
     Description("TreeViewコントロールのノードを判断するXMLファイルの要素名を指定します。"), _
     DefaultValue("Node")> _
    Public Property xmlElementName() As String
        Get
            Return Me._xmlElementName
        End Get
        Set(ByVal value As String)
            Me._xmlElementName = value
        End Set
    End Property

    ''' <summary>
    ''' TreeViewコントロールのノードの「Text」プロパティに
    ''' セットするXMLの読み込み属性名
    ''' </summary>
    <Category("動作"), _
    Description("TreeViewコントロールのノードのTextプロパティにセットする値を持つXMLファイルの属性名を指定します。"), _
    DefaultValue("Text")> _
    Public Property xmlAttNameText() As String
        Get
            Return Me._xmlAttNameText
        End Get
        Set(ByVal value As String)
            Me._xmlAttNameText = value
        End Set
    End Property

    ''' <summary>
    ''' TreeViewコントロールのノードの「Tag」プロパティに
    ''' セットするXMLの読み込み属性名
    ''' </summary>
    <Category("動作"), _
     Description("TreeViewコントロールのノードのTagプロパティにセットする値を持つXMLファイルの属性名を指定します。"), _
     DefaultValue("Tag")> _
    Public Property xmlAttNameTag() As String
        Get
            Return Me._xmlAttNameTag
        End Get
        Set(ByVal value As String)
            Me._xmlAttNameTag = value
        End Set
    End Property

    ''' <summary>
    ''' TreeViewコントロールのノードの「Imageindex」プロパティに
    ''' セットするXMLの読み込み属性名
    ''' </summary>
    <Category("動作"), _
     Description("TreeViewコントロールのノードのImageindexプロパティにセットする値を持つXMLファイルの属性名を指定します。"), _
     DefaultValue("Imageindex")> _
    Public Property xmlAttNameImageindex() As String
        Get
            Return Me._xmlAttNameImageindex
        End Get
        Set(ByVal value As String)
            Me._xmlAttNameImageindex = value
        End Set
    End Property

    ''' <summary>
    ''' TreeViewコントロールのノードの「SelectedImageIndex」プロパティに
    ''' セットするXMLの読み込み属性名
    ''' </summary>
    <Category("動作"), _
     Description("TreeViewコントロールのノードのSelectedImageIndexプロパティにセットする値を持つXMLファイルの属性名を指定します。"), _
     DefaultValue("SelectedImageIndex")> _
    Public Property xmlAttNameSelectedImageIndex() As String
        Get
            Return Me._xmlAttNameSelectedImageIndex
        End Get
        Set(ByVal value As String)
            Me._xmlAttNameSelectedImageIndex = value
        End Set
    End Property

    ''' <summary>
    ''' プロパティに設定されているXMLファイルを読み込み、TreeViewコントロールを作成します。
    ''' </summary>
    ''' <param name="aboolIsSpecified">XML要素名(xmlElementName)が含まれる要素のみ読み込むかどうか</param>
    Public Sub loadXml(ByVal aboolIsSpecified As Boolean)
        ' Nodes are appended to whatever the control already holds; nothing is cleared here,
        ' unlike in the parameterless overload.
        If File.Exists(Me.xmlPath) Then
            Dim xmlFile As XmlReader = XmlReader.Create(Me.xmlPath)
            ' trvLast is the node whose element is still open, that is, the parent for the next
            ' node or text; Nothing means new nodes go to the top level.
            Dim trvLast As TreeNode = Nothing
            Try
                ' Redraw and layout are held off while nodes are added, and the Finally block
                ' restores them and closes the reader even if parsing or Integer.Parse throws.
                Me.SuspendLayout()
                Me.BeginUpdate()

                While (xmlFile.Read())
                    'このノードにおけるノードの種類を決定します
                    Select Case xmlFile.NodeType
                        Case XmlNodeType.Element  'ノードの種類=Element
                            Dim trvNode As TreeNode = New TreeNode  '新しいTreeNodeオブジェクトの生成
                            ' IsEmptyElement is read before MoveToAttribute, because once the
                            ' reader sits on an attribute it no longer describes the element.
                            Dim boolIsEmpty As Boolean = xmlFile.IsEmptyElement

                            If aboolIsSpecified Then    '該当要素のみ出力か?
                                ' Elements with another name create no node and leave trvLast
                                ' unchanged, so matching descendants attach to the nearest
                                ' matching ancestor; e.g. with the default name, <Nodes><Node
                                ' Text="a"/></Nodes> loads as one top-level node "a".
                                If String.Equals(xmlFile.LocalName, Me.xmlElementName) Then
                                    '属性情報の出力
                                    If xmlFile.HasAttributes Then
                                        For _
                                        index As Integer = 0 _
                                        To xmlFile.AttributeCount - 1 _
                                        Step 1
                                            xmlFile.MoveToAttribute(index)
                                            Me.setAttributeValue(trvNode, xmlFile.LocalName, xmlFile.Value)
                                        Next
                                    End If

                                    '作成したノードをノードコレクションに追加
                                    If trvLast Is Nothing Then  'ノードが選択されていない場合
                                        Me.Nodes.Add(trvNode)
                                    Else
                                        trvLast.Nodes.Add(trvNode)
                                    End If

                                    ' A self-closing element yields no EndElement from the reader,
                                    ' so it must not become the open parent, or later siblings
                                    ' would nest under it.
                                    If Not boolIsEmpty Then '要素と要素の間にデータがある場合
                                        trvLast = trvNode   '作成したノードを選択されたノード
                                    End If
                                End If
                            Else
                                trvNode.Text = xmlFile.LocalName    '要素名を取得する
                                '作成したノードをノードコレクションに追加
                                If trvLast Is Nothing Then  'ノードが選択されていない場合
                                    Me.Nodes.Add(trvNode)
                                Else
                                    trvLast.Nodes.Add(trvNode)
                                End If

                                If Not boolIsEmpty Then '要素と要素の間にデータがある場合
                                    trvLast = trvNode   '作成したノードを選択されたノード
                                End If

                            End If
                        Case XmlNodeType.EndElement   'ノードの種類=EndElement
                            If aboolIsSpecified Then
                                If String.Equals(xmlFile.LocalName, Me.xmlElementName) Then
                                    ' Only closes of matching elements pop the open node,
                                    ' mirroring the pushes above; a closing outer element such as
                                    ' Nodes leaves trvLast alone.
                                    trvLast = trvLast.Parent    '選択ノードを親ノードに設定する
                                End If
                            Else
                                ' Every element that is not self-closing pushes in this mode, so
                                ' each close pops one level; the root's close returns trvLast to
                                ' Nothing.
                                trvLast = trvLast.Parent    '選択ノードを親ノードに設定する
                            End If
                        ' Text content becomes a child node of the open element, or a top-level
                        ' node if none is open; whitespace between elements arrives as a different
                        ' node type and is not added.
                        Case XmlNodeType.Text 'ノードの種類=Text
                            If trvLast Is Nothing Then  'ノードが選択されていない場合
                                Dim trvWork As TreeNode
                                trvWork = New TreeNode
                                trvWork.Text = xmlFile.Value    'テキストの値を取得
                                Me.Nodes.Add(trvWork)   'ノードコレクションへ追加
                            Else
                                trvLast.Nodes.Add(xmlFile.Value)    'テキストの値を取得
                            End If
                        Case XmlNodeType.None
                            Exit While
                    End Select
                End While
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(False)
                xmlFile.Close() 'readerを閉じ、リソースの開放します。
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ノード要素をXMLファイルへ保存します。
    ''' </summary>
    Public Sub saveXml(ByVal astrFilename As String, ByVal aboolIsSpecified As Boolean)
        ' Starts saveNodes outside a text-value context, so top-level leaf nodes become empty
        ' elements rather than bare text.
        Const boolIsWirteVal As Boolean = False
        Dim xmlSetting As XmlWriterSettings = New XmlWriterSettings()

        '出力エンコーダをUTF-8
        xmlSetting.Encoding = System.Text.Encoding.UTF8
        xmlSetting.Indent = True
        xmlSetting.IndentChars = vbTab

        ' Every top-level node becomes an element, and XmlWriter rejects a second root. With
        ' node elements, several top-level nodes are therefore written inside one container
        ' element (xmlElementName & "s"), which loadXml passes over like any other element.
        Dim isContainer As Boolean = aboolIsSpecified AndAlso MyBase.Nodes.Count > 1
        ' Close in the Finally block flushes and releases the file even when a node text is not a
        ' valid element name and WriteStartElement throws.
        Dim writer As XmlWriter = XmlWriter.Create(astrFilename, xmlSetting)
        Try
            If isContainer Then writer.WriteStartElement(Me.xmlElementName & "s")
            saveNodes(astrFilename, writer, MyBase.Nodes, aboolIsSpecified, boolIsWirteVal)
            If isContainer Then writer.WriteEndElement()
        Finally
            writer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' コントロールに追加するノードの属性を
    ''' XMLの属性の値から適用する
    ''' </summary>
    ''' <param name="node">コントロールに追加するノードのオブジェクト</param>
    ''' <param name="attName">XML属性名</param>
    ''' <param name="value">XML属性の値</param>
    Private Sub setAttributeValue(ByVal node As TreeNode, ByVal attName As String, ByVal value As String)
        ' Attribute names matching none of the four configured names are ignored; if two
        ' configured names are equal, only the first matching Case applies.
        Select Case attName
            Case Me.xmlAttNameText
                node.Text = value
            Case Me.xmlAttNameTag
                node.Tag = value
            Case Me.xmlAttNameImageindex
                ' Integer.Parse throws on a non-numeric value such as "x", which ends loadXml with
                ' the nodes read so far left in place.
                node.ImageIndex = Integer.Parse(value)
            Case _xmlAttNameSelectedImageIndex
                node.SelectedImageIndex = Integer.Parse(value)
        End Select
    End Sub

    ''' <summary>
    ''' TreeViewのノードコレクションをXMLに保存します。
    ''' </summary>
    Private Sub saveNodes( _
        ByVal astrFilename As String, _
        ByVal aWriter As XmlWriter, _
        ByVal acolNodesCollection As TreeNodeCollection, _
        ByVal aboolIsSpecified As Boolean, _
        Optional ByVal aboolIsWriteValue As Boolean = False _
    )

        ' Writes each node in order, recursing into child collections so that the XML nesting
        ' follows the tree.
        For index As Integer = 0 To acolNodesCollection.Count - 1 Step 1
            Dim nodeTarget As TreeNode
            nodeTarget = acolNodesCollection.Item(index)

            'ノード要素として作成するかどうか
            If aboolIsSpecified Then
                aWriter.WriteStartElement(Me.xmlElementName)
                ' Text is always written, Tag only when set, and image indexes only when not
                ' negative, so a node left at the TreeNode default index of -1 is saved without
                ' those attributes.
                aWriter.WriteAttributeString(Me.xmlAttNameText, nodeTarget.Text)
                If Not nodeTarget.Tag Is Nothing Then
                    aWriter.WriteAttributeString(Me.xmlAttNameTag, nodeTarget.Tag.ToString)
                End If
                If nodeTarget.ImageIndex >= 0 Then
                    aWriter.WriteAttributeString(Me.xmlAttNameImageindex, nodeTarget.ImageIndex.ToString)
                End If
                If nodeTarget.SelectedImageIndex >= 0 Then
                    aWriter.WriteAttributeString(Me.xmlAttNameSelectedImageIndex, nodeTarget.SelectedImageIndex.ToString)
                End If

                If nodeTarget.Nodes.Count > 0 Then
                    ' The recursive call omits the last argument, which is used only in the other
                    ' branch.
                    saveNodes(astrFilename, aWriter, nodeTarget.Nodes, aboolIsSpecified)
                End If
                aWriter.WriteEndElement()
            Else
                'ノードコレクションに、子ノードの数あり
                If nodeTarget.Nodes.Count > 0 Then
                    ' Here the node text becomes the element name, so it must be a valid XML name.
                    aWriter.WriteStartElement(nodeTarget.Text)
                    ' Marks the children as the content of this element, so leaf children are
                    ' written as text; e.g. a node "a" with leaf child "hello" becomes
                    ' <a>hello</a>, which loadXml(False) reads back as the same two nodes.
                    aboolIsWriteValue = True
                    saveNodes(astrFilename, aWriter, nodeTarget.Nodes, aboolIsSpecified, aboolIsWriteValue)
                    aWriter.WriteEndElement()
                    aboolIsWriteValue = False
                Else
                    ' Leaves reached outside a text context, such as top-level ones, are written
                    ' as empty elements named by their text.
                    If aboolIsWriteValue Then
                        aWriter.WriteValue(nodeTarget.Text)
                    Else

                        aWriter.WriteStartElement(nodeTarget.Text)
                        aWriter.WriteEndElement()
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' プロパティに設定されているXMLファイルを読み込み、TreeViewコントロールを作成します。
    ''' </summary>
    <Obsolete("引数を指定したloadXmlメソッドを使用してください。")> _
    Public Sub loadXml()
        ' Builds a fresh tree with a single top-level node for the document root, clearing
        ' existing nodes first.
        If File.Exists(Me.xmlPath) Then
            Try
                Me.SuspendLayout()
                Me.BeginUpdate()

                Dim trvRoot As TreeNode
                Dim xmlDoc As XmlDocument

                xmlDoc = New XmlDocument
                ' No resolver is set, so external resources such as DTDs are not fetched while
                ' loading.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(Me.xmlPath)

                '// ルート要素の取得
                Dim xmlRoot As XmlElement
                xmlRoot = xmlDoc.DocumentElement

                '// ルートノードを作成
                trvRoot = New TreeNode
                Me.Nodes.Clear()

                ' makeTree fills the children of trvRoot and sets its text to the root element
                ' name before trvRoot is added to the control.
                makeTree(xmlRoot, trvRoot)

                Me.Nodes.Add(trvRoot)
            Finally
                Me.EndUpdate()
                Me.ResumeLayout(False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' ノードオブジェクトを生成します。
    ''' </summary>
    Private Sub makeTree(ByVal aXmlParent As XmlElement, ByRef aTrvParent As TreeNode)
        ' XMLの子ノード数があれば
        If aXmlParent.HasChildNodes Then
            For intCount As Integer = 0 To aXmlParent.ChildNodes.Count - 1 Step 1
                ' XMLElement(タグ)の場合
                If aXmlParent.ChildNodes(intCount).GetType.ToString.IndexOf("XmlElement") >= 0 Then
                    Dim xmlChild As XmlElement
                    xmlChild = CType(aXmlParent.ChildNodes(intCount), XmlElement)

                    '新しいノードを作成
                    Dim newNode As TreeNode
                    newNode = New TreeNode
                    newNode.Text = xmlChild.Name

                    If xmlChild.HasChildNodes Then
                        makeTree(xmlChild, newNode)
                    End If

                    '親ノードに追加
                    aTrvParent.Nodes.Add(newNode)
                    'XMLTextの場合
                ElseIf aXmlParent.ChildNodes(intCount).GetType.ToString.IndexOf("XmlText") >= 0 Then
                    '要素内のデータの場合、新しいノードを作成しない。
                    Dim childNodeData As TreeNode
                    childNodeData = New TreeNode
                    ' Text children become leaf nodes holding the text itself; e.g. <a>hi</a>
                    ' gives node "a" with child "hi".
                    childNodeData.Text = aXmlParent.ChildNodes(intCount).InnerText

                    '親ノードに追加
                    aTrvParent.Nodes.Add(childNodeData)
                End If
            Next
        End If

        'ノードにテキストを設定する
        aTrvParent.Text = aXmlParent.Name
    End Sub
End Class

''' <summary>
''' ファイル名エディタをカスタマイズ
''' filter、タイトルをカスタマイズする
''' </summary>
Friend Class FileNameEditorSub
    Inherits FileNameEditor

    ''' <summary>
    ''' filter、タイトルをカスタマイズする
    ''' </summary>
    ''' <param name="openFileDialog">OpenFileDialogコントロール</param>
    Protected Overrides Sub InitializeDialog(ByVal openFileDialog As System.Windows.Forms.OpenFileDialog)
        ' Base setup runs first, then its filter and title are replaced so that the xmlPath editor
        ' offers only .xml files.
        MyBase.InitializeDialog(openFileDialog)
        openFileDialog.Filter = "XMLファイル(*.xml)|*.xml"
        openFileDialog.Title = "TreeViewに表示するファイルを選択してください。"
    End Sub
End Class
