' Keeps INI-style section/key/value settings in an XML file through an in-memory XmlDocument, and
' saves and restores window bounds with them. Open must run first: it sets mFilename and xmlDoc,
' which every other member reads, and until then (or after Close) the calls fail inside their Try
' blocks and return "", False or 0. Read, Write, Read_Section and Delete_Section all go from the
' root to a Section and then a KEY through Get_Node. Get_Node matches a node by the text of its
' first child and creates and flushes whatever is missing, so even a Read of an absent key adds it
' to the file with an empty value. Value changes and deletions stay in memory until Flush or Close
' saves them. Item_CLS is a separate holder of a display text, up to ten keys and one object.
#Region "Imports"
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Text
#End Region

Public Class XML_2010
#Region "Declarations"
    ''' <summary>
    ''' Path given to Open, trimmed; Flush, Close and Reset save to or delete this file.
    ''' </summary>
    Private mFilename As String = ""
    ''' <summary>
    ''' Whole settings tree: an XML root holding Section elements, each with its name as first text
    ''' child, holding KEY elements, each with the key name as first text child and one Value
    ''' element. Nothing while no file is open or after Close.
    ''' </summary>
    Private xmlDoc As XmlDocument
#End Region

#Region "INI_File emulation"
#Region "Form Load & Save"
    ''' <summary>
    ''' Wraps Information.IsNumeric so that a thrown exception yields the default False instead of
    ''' escaping to Load_form.
    ''' </summary>
    Private Function IsNumeric(Data As String) As Boolean
        Try
            IsNumeric = Information.IsNumeric(Data)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Stores Left, Top, Width and Height under a section named after the form, but only in the
    ''' Normal window state, so a minimized or maximized form leaves the last normal bounds in
    ''' place. The integers become strings through implicit conversion. Returns True even when the
    ''' state check skipped the writes, and the values are not on disk until Flush or Close.
    ''' </summary>
    Public Function Save_form(frm As Form) As Boolean
        Dim Sect_name As String
        Try
            Sect_name = frm.Name
            With frm
                If (frm.WindowState = FormWindowState.Normal) Then
                    With Me
                        Call .Write(Sect_name, "Left", frm.Left)
                        Call .Write(Sect_name, "Top", frm.Top)
                        Call .Write(Sect_name, "Width", frm.Width)
                        Call .Write(Sect_name, "Height", frm.Height)
                    End With
                End If
            End With
            Save_form = True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Applies the bounds saved by Save_form to a form in the Normal state. A key that is absent or
    ''' holds non-numeric text leaves that property unchanged; because Read creates missing keys, a
    ''' first load on a new file writes empty Left, Top, Width and Height entries, which are skipped
    ''' here and later replaced by Save_form.
    ''' </summary>
    Public Function Load_form(frm As Form) As Boolean
        Dim val As String
        Dim Sect_name As String
        Try
            Sect_name = frm.Name
            val = ""
            With frm
                If (frm.WindowState = FormWindowState.Normal) Then
                    With Me
                        val = .Read(Sect_name, "Left")
                        If (val <> "") Then
                            ' CInt rounds a decimal string, so "10.6" becomes 11.
                            If (IsNumeric(val)) Then frm.Left = CInt(val)
                        End If
                        val = .Read(Sect_name, "Top")
                        If (val <> "") Then
                            If (IsNumeric(val)) Then frm.Top = CInt(val)
                        End If
                        val = .Read(Sect_name, "Width")
                        If (val <> "") Then
                            If (IsNumeric(val)) Then frm.Width = CInt(val)
                        End If
                        val = .Read(Sect_name, "Height")
                        If (val <> "") Then
                            If (IsNumeric(val)) Then frm.Height = CInt(val)
                        End If
                    End With
                End If
            End With
            Load_form = True
        Catch ex As Exception

        End Try

    End Function
#End Region

    Public Function Flush() As Boolean
        '//flushes the in memory changes to the file on disk.
        Try
            ' False is returned when nothing is open or the save fails; the changes then remain
            ' only in memory.
            If (xmlDoc IsNot Nothing) Then
                xmlDoc.PreserveWhitespace = False '//fix up the pretty print whitespace.
                xmlDoc.Save(mFilename)
                Flush = True
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Saves like Flush and then drops the document, so later Read and Write calls fail quietly and
    ''' return defaults until Open runs again. Returns False when nothing was open or the save
    ''' threw; in the latter case xmlDoc is kept.
    ''' </summary>
    Public Function Close() As Boolean
        '//normally called when the form is unloaded.
        Try
            If (xmlDoc IsNot Nothing) Then
                xmlDoc.PreserveWhitespace = False
                xmlDoc.Save(mFilename)
                xmlDoc = Nothing
                Close = True
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Walks root, Section, KEY and Value through Get_Node and returns the Value text, or "" when
    ''' the value is empty, the path can't be built or no file is open. Each missing level is
    ''' created and flushed on the way, so reading a new key leaves an empty entry in the file.
    ''' </summary>
    Public Function Read(ByVal Section As String, ByVal KEY As String) As String
        Dim rNode As XmlNode            ' Root node
        Dim SectNode As XmlNode         ' Parent node to write under
        Dim KeyNode As XmlNode          ' Parent node to write under
        Dim VALUEnode As XmlNode        ' Node to write value to
        Dim val As String

        val = ""
        Try
            VALUEnode = Nothing
            KeyNode = Nothing
            SectNode = Nothing
            rNode = xmlDoc.SelectSingleNode("XML")
            SectNode = Get_Node("XML/Section", Section, rNode)
            KeyNode = Get_Node("XML/Section/KEY", KEY, SectNode)
            ' With the match text "", Get_Node takes the first Value element under KeyNode
            ' whatever it holds.
            VALUEnode = Get_Node("XML/Section/KEY/Value", "", KeyNode)
            If (VALUEnode IsNot Nothing) Then
                val = VALUEnode.InnerText

                '//free handles to nodes.
                VALUEnode = Nothing
            End If
        Catch ex As Exception

        End Try
        Read = val
    End Function
    ''' <summary>
    ''' Removes the named section from the in-memory root and returns True. A name that does not
    ''' exist is first created by Get_Node, which flushes it to disk, and is then removed only in
    ''' memory, so the file keeps the empty section until the next Flush or Close.
    ''' </summary>
    Public Function Delete_Section(ByVal Section As String) As Boolean
        Dim rNode As XmlNode            ' Root node
        Dim SectNode As XmlNode         ' Parent node to write under

        Delete_Section = False
        Try
            SectNode = Nothing
            rNode = xmlDoc.SelectSingleNode("XML")
            SectNode = Get_Node("XML/Section", Section, rNode)
            rNode.RemoveChild(SectNode)
            Delete_Section = True
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Fills Keys and Values with one pair per KEY of the section and returns the pair count; both
    ''' arrays are set to Nothing first, so with no pairs they stay Nothing and 0 is returned. An
    ''' absent section is created and flushed by Get_Node.
    ''' </summary>
    Public Function Read_Section(ByVal Section As String, ByRef Keys() As String, ByRef Values() As String) As Integer
        Dim rNode As XmlNode            ' Root node
        Dim ChildNode As XmlNode
        Dim ChildChildNode As XmlNode
        Dim ChildChildChildNode As XmlNode
        Dim cnt As Integer
        Dim SectNode As XmlNode         ' Parent node to write under

        Read_Section = 0
        Try
            cnt = -1
            Keys = Nothing
            Values = Nothing
            SectNode = Nothing
            rNode = xmlDoc.SelectSingleNode("XML")
            SectNode = Get_Node("XML/Section", Section, rNode)
            ' Three levels are needed: the section's children are its name text and KEY elements,
            ' each KEY's children are its name text and a Value, and the innermost loop runs once
            ' per child of Value. Text nodes are named "#text", so the name check skips them, and
            ' a Value element with no child nodes adds no pair. Example: keys A = "1" and B = "2"
            ' give Keys = {"A", "B"}, Values = {"1", "2"} and a return of 2.
            For Each ChildNode In SectNode.ChildNodes
                For Each ChildChildNode In ChildNode.ChildNodes
                    For Each ChildChildChildNode In ChildChildNode.ChildNodes

                        If (ChildNode.Name = "KEY" And ChildChildNode.Name = "Value") Then
                            cnt = cnt + 1
                            ReDim Preserve Values(cnt)
                            ReDim Preserve Keys(cnt)
                            Values(cnt) = ChildChildNode.InnerText
                            Keys(cnt) = ChildNode.FirstChild.InnerText
                        End If
                    Next
                Next
            Next
            ' cnt started at -1, so the last index plus one is the count.
            Read_Section = cnt + 1
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Lists the first child's text of each root child, which is each section's name, in document
    ''' order and returns how many were found. Sections is only resized when a name is found, so
    ''' with none the caller's array is left as passed and 0 is returned.
    ''' </summary>
    Public Function Read_Section_Names(ByRef Sections() As String) As Integer
        Dim rNode As XmlNode            ' Root node
        Dim ChildNode As XmlNode
        Dim SectName As String
        Dim cnt As Integer

        Read_Section_Names = 0
        Try
            cnt = -1
            rNode = xmlDoc.SelectSingleNode("XML")
            For Each ChildNode In rNode
                ' A child whose first-child lookup throws is skipped by this inner Catch and not
                ' counted, while the loop goes on.
                Try
                    SectName = ChildNode.ChildNodes(0).InnerText
                    cnt = cnt + 1
                    ReDim Preserve Sections(cnt)
                    Sections(cnt) = SectName
                Catch ex As Exception

                End Try
            Next
            Read_Section_Names = cnt + 1
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Sets the value of a key, creating the section and key when missing, and returns True once a
    ''' Value node was set. Get_Node flushes newly created Section and KEY nodes, but the value
    ''' itself is written only in memory, so it needs a later Flush or Close to reach the file.
    ''' </summary>
    Public Function Write(ByVal Section As String, ByVal KEY As String, ByVal Value As String) As Boolean
        Dim rNode As XmlNode            ' Root node
        Dim SectNode As XmlNode         ' Parent node to write under
        Dim KeyNode As XmlNode          ' Parent node to write under
        Dim VALUEnode As XmlNode        ' Node to write value to
        Write = False
        Try
            VALUEnode = Nothing
            KeyNode = Nothing
            SectNode = Nothing
            rNode = xmlDoc.SelectSingleNode("XML")
            SectNode = Get_Node("XML/Section", Section, rNode)
            KeyNode = Get_Node("XML/Section/KEY", KEY, SectNode)
            VALUEnode = Write_Node_Value("XML/Section/KEY/Value", KeyNode, Value)
            If (VALUEnode IsNot Nothing) Then
                VALUEnode = Nothing
                Write = True
            End If
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Helpers"
    '//locate / write the value to the xml file thru the DOM.
    Private Function Write_Node_Value(ByVal XML_Path As String, ByVal Parent_Node As XmlNode, ByVal Value As String) As XmlNode
        ' Finds the first element matching XML_Path whose parent is Parent_Node and sets its text
        ' to Value, or appends a new element named after the last path step when none matches,
        ' then returns that node. The XPath runs over the whole document, so matches under other
        ' parents are passed over by the parent check. Unlike Get_Node, nothing is flushed here.
        Dim First_Node As XmlNode = Nothing
        Dim Search_ID As String
        Dim Found_Node As Boolean
        Dim XML_Path_Iterator As XPath.XPathNodeIterator
        Dim Current_Navigator As XPath.XPathNavigator

        Try
            '//get the tag we're searching against.
            Search_ID = XML_Path.Substring(XML_Path.LastIndexOf("/") + 1)

            '//traverse the tree to the correct node.
            Found_Node = False
            Current_Navigator = xmlDoc.CreateNavigator
            XML_Path_Iterator = Current_Navigator.Select(XML_Path)
            Do While XML_Path_Iterator.MoveNext
                If XML_Path_Iterator.Current.IsNode Then
                    First_Node = CType(XML_Path_Iterator.Current.UnderlyingObject, XmlNode)
                    ' Reference comparison: only the very node passed in counts as the parent.
                    If First_Node.ParentNode Is Parent_Node Then
                        Found_Node = True
                        Exit Do
                    End If
                End If
            Loop

            '//if the path's not there, create the node, set the value, and add
            '//to the tree
            If Found_Node = False Then

                ' Created with an empty namespace so the name matches the unprefixed XPath steps
                ' used by later searches.
                First_Node = xmlDoc.CreateNode(XmlNodeType.Element, Search_ID, "")
                First_Node.InnerText = Value
                First_Node = Parent_Node.AppendChild(First_Node)
            Else
                First_Node.InnerText = Value
            End If
        Catch ex As Exception

        End Try
        Return First_Node

    End Function

    '//locate / create the node in the xml file thru the DOM.
    Private Function Get_Node(ByVal XML_Path As String, ByVal Value As String, ByVal Parent_Node As XmlNode) As XmlNode
        ' Returns the element under Parent_Node that matches XML_Path and whose name text is
        ' Value, creating it when absent. Search_ID is the last path step, e.g. "XML/Section/KEY"
        ' gives "KEY", and names a new element, whose InnerText is set to Value so its first child
        ' carries the name that later searches compare. Every node it creates is flushed at once.
        ' With duplicate names under one parent, the first in document order wins.
        Dim First_Node As XmlNode = Nothing
        Dim Search_ID As String
        Dim XML_Path_Iterator As XPath.XPathNodeIterator
        Dim Current_Navigator As XPath.XPathNavigator

        Try
            '//get the tag we're searching against.
            Search_ID = XML_Path.Substring(XML_Path.LastIndexOf("/") + 1)

            '//traverse the tree to the correct node.
            Current_Navigator = xmlDoc.CreateNavigator
            XML_Path_Iterator = Current_Navigator.Select(XML_Path)
            Do While XML_Path_Iterator.MoveNext
                If XML_Path_Iterator.Current.IsNode Then
                    First_Node = DirectCast(XML_Path_Iterator.Current.UnderlyingObject, XmlNode)
                    If First_Node.HasChildNodes Then
                        ' A node matches only when it sits under Parent_Node and its first child,
                        ' the name text, equals Value. With Value "" the first child under
                        ' Parent_Node matches, with or without content.
                        If ((First_Node.ParentNode Is Parent_Node) AndAlso (First_Node.FirstChild.Value = Value)) Or ((First_Node.ParentNode Is Parent_Node) AndAlso ("" = Value)) Then
                            Exit Do
                        Else
                            ' Cleared so that, if no later node matches, the loop ends with
                            ' Nothing and the node is created below.
                            First_Node = Nothing
                        End If
                    Else
                        ' An element with no children can only match the empty name.
                        If (First_Node.ParentNode Is Parent_Node) AndAlso ("" = Value) Then Exit Do
                        First_Node = Nothing
                    End If
                End If
            Loop

            '//if the path's not there, create the node, set the value, and add
            '//to the tree
            If (First_Node Is Nothing) Then
                First_Node = xmlDoc.CreateNode(XmlNodeType.Element, Search_ID, "")
                First_Node.InnerText = Value
                First_Node = Parent_Node.AppendChild(First_Node)
                ' Saves the whole document, which also writes any earlier changes not yet flushed.
                Flush()
            End If
        Catch ex As Exception

        End Try
        Get_Node = First_Node
    End Function
    ''' <summary>
    ''' Returns the application's folder with a trailing backslash, so a file name can be appended
    ''' directly; "" if the lookup throws.
    ''' </summary>
    Public Function Get_AppPath() As String
        Get_AppPath = ""
        Try
            Get_AppPath = My.Application.Info.DirectoryPath
            If (Not Get_AppPath.EndsWith("\")) Then Get_AppPath = Get_AppPath + "\"
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Deletes the current file and reopens the same name, which builds a new empty document; when
    ''' there is no name or no file it only drops xmlDoc. Open calls this both when a file fails to
    ''' load and when no file exists.
    ''' </summary>
    Private Function Reset() As Boolean
        Reset = False
        Try
            If (mFilename <> "") AndAlso (File.Exists(mFilename)) Then
                xmlDoc = Nothing
                System.Windows.Forms.Application.DoEvents()
                File.Delete(mFilename)
                System.Windows.Forms.Application.DoEvents()
                ' Recursive call: mFilename now names no file, so Open reaches Reset again through
                ' its else branch, where only xmlDoc is cleared, and then builds the declaration,
                ' root and comment.
                Open(mFilename)
            Else
                xmlDoc = Nothing
            End If
            Reset = True
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Open New or Existing"
    ''' <summary>
    ''' Binds the instance to a file and loads or creates its document; returns True once xmlDoc
    ''' holds an XML root. A name that is empty after trimming returns False after mFilename is
    ''' cleared, leaving any earlier xmlDoc in place. A new document is not written to disk until
    ''' Flush, Close or the first node Get_Node creates.
    ''' </summary>
    Public Function Open(ByVal Filename As String) As Boolean
        Dim Root_Node As XmlNode
        Dim c As XmlComment
        Dim Loaded As Boolean
        Open = False
        Try
            mFilename = Filename.Trim
            If (mFilename = "") Then Exit Function

            xmlDoc = New XmlDocument()
            If File.Exists(mFilename) Then
                Loaded = True
                Try
                    xmlDoc.Load(mFilename)
                Catch ex As Exception
                    ' A file that fails to load is deleted by Reset, which calls Open again to
                    ' build a new one; that one stays as it is, so Loaded stays True.
                    Reset()
                End Try
            Else
                Call Reset()
                Loaded = False
                ' Reset set xmlDoc to Nothing, so a fresh document is needed here.
                xmlDoc = New XmlDocument()
            End If

            If (Not Loaded) Then
                '//add the declaration element
                xmlDoc.AppendChild(xmlDoc.CreateXmlDeclaration("1.0", Encoding.UTF8.HeaderName, Nothing))

                '//add the root node
                Root_Node = xmlDoc.CreateElement("XML")
                ' The file-name comment is appended after the root, as a document-level node, so
                ' section lookups under XML never see it.
                xmlDoc.AppendChild(Root_Node)

                c = xmlDoc.CreateComment("File: " & """" & mFilename & """")
                xmlDoc.AppendChild(c)
            Else
                ' A loaded file whose root is not XML gets an XML root in its place.
                Root_Node = xmlDoc.SelectSingleNode("XML")
                If (Root_Node Is Nothing) Then
                    Root_Node = xmlDoc.CreateElement("XML")
                    ' The old root and everything in it are replaced, so settings from a file with
                    ' another root are dropped from the document.
                    xmlDoc.ReplaceChild(Root_Node, xmlDoc.DocumentElement)
                    c = xmlDoc.CreateComment("File: " & """" & mFilename & """")
                    xmlDoc.AppendChild(c)
                End If
            End If
            Open = True

        Catch ex As Exception

        End Try
    End Function
#End Region

''' <summary>
''' Holds a display text, a KEY, Key_2 to Key_10 and one Object_1; ToString returns the text, which
''' is what a ComboBox shows for an item. Nested in XML_2010 but uses none of its members.
''' </summary>
Public Class Item_CLS


#Region "Variables"
    ''' <summary>
    ''' Text and KEY start as ""; the other keys stay Nothing unless a constructor or setter assigns
    ''' them.
    ''' </summary>
    Private mText As String = ""
    Private mKey As String = ""
    Private mKey_2 As String
    Private mKey_3 As String
    Private mKey_4 As String
    Private mKey_5 As String
    Private mKey_6 As String
    Private mKey_7 As String
    Private mKey_8 As String
    Private mKey_9 As String
    Private mKey_10 As String

    ''' <summary>
    ''' Only reachable through Object_1; no constructor sets it.
    ''' </summary>
    Private mObject As Object
#End Region

#Region "Properties"
    Public Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal Value As String)
            mText = Value
        End Set
    End Property
    Public Property Key_2() As String
        Get
            Return mKey_2
        End Get
        Set(ByVal Value As String)
            mKey_2 = Value
        End Set
    End Property
    Public Property Object_1() As Object
        Get
            Return mObject
        End Get
        Set(ByVal Value As Object)
            mObject = Value
        End Set
    End Property
    Public Property Key_3() As String
        Get
            Return mKey_3
        End Get
        Set(ByVal Value As String)
            mKey_3 = Value
        End Set
    End Property
    Public Property Key_4() As String
        Get
            Return mKey_4
        End Get
        Set(ByVal Value As String)
            mKey_4 = Value
        End Set
    End Property
    Public Property Key_5() As String
        Get
            Return mKey_5
        End Get
        Set(ByVal Value As String)
            mKey_5 = Value
        End Set
    End Property
    Public Property Key_6() As String
        Get
            Return mKey_6
        End Get
        Set(ByVal Value As String)
            mKey_6 = Value
        End Set
    End Property
    Public Property Key_7() As String
        Get
            Return mKey_7
        End Get
        Set(ByVal Value As String)
            mKey_7 = Value
        End Set
    End Property
    Public Property Key_8() As String
        Get
            Return mKey_8
        End Get
        Set(ByVal Value As String)
            mKey_8 = Value
        End Set
    End Property
    Public Property Key_9() As String
        Get
            Return mKey_9
        End Get
        Set(ByVal Value As String)
            mKey_9 = Value
        End Set
    End Property
    Public Property Key_10() As String
        Get
            Return mKey_10
        End Get
        Set(ByVal Value As String)
            mKey_10 = Value
        End Set
    End Property


    Public Property KEY() As String
        Get
            Return mKey
        End Get
        Set(ByVal Value As String)
            mKey = Value
        End Set
    End Property
#End Region

#Region "ComboBox display"
    Public Overrides Function ToString() As String
        Return mText
    End Function
#End Region
#Region "alloc"
    ''' <summary>
    ''' Each overload sets Text, KEY and the numbered keys in order up to its last parameter; keys
    ''' beyond that stay Nothing.
    ''' </summary>
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String, ByVal xKey_6 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
        mKey_6 = xKey_6
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String, ByVal xKey_6 As String, ByVal xKey_7 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
        mKey_6 = xKey_6
        mKey_7 = xKey_7
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String, ByVal xKey_6 As String, ByVal xKey_7 As String, ByVal xKey_8 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
        mKey_6 = xKey_6
        mKey_7 = xKey_7
        mKey_8 = xKey_8
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String, ByVal xKey_6 As String, ByVal xKey_7 As String, ByVal xKey_8 As String, ByVal xKey_9 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
        mKey_6 = xKey_6
        mKey_7 = xKey_7
        mKey_8 = xKey_8
        mKey_9 = xKey_9
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String, ByVal xKey_2 As String, ByVal xKey_3 As String, ByVal xKey_4 As String, ByVal xKey_5 As String, ByVal xKey_6 As String, ByVal xKey_7 As String, ByVal xKey_8 As String, ByVal xKey_9 As String, ByVal xKey_10 As String)
        mText = xText
        mKey = xKey
        mKey_2 = xKey_2
        mKey_3 = xKey_3
        mKey_4 = xKey_4
        mKey_5 = xKey_5
        mKey_6 = xKey_6
        mKey_7 = xKey_7
        mKey_8 = xKey_8
        mKey_9 = xKey_9
        mKey_10 = xKey_10
    End Sub
    Public Sub New(ByVal xText As String, ByVal xKey As String)
        mText = xText
        mKey = xKey
    End Sub
#End Region
End Class

End Class
