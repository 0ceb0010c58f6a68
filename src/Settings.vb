''' <summary>
''' Keeps a key-indexed table of settings items that is read from and written to a small XML file.
''' Item loads the default file on first use if nothing is loaded yet. Load replaces the table, and
''' Save writes it back only once a table exists. Each item's key, value and name come from the
''' attributes of the children of the root's first child.
''' </summary>
Module Settings

  Structure DataListItem
    Dim key As String
    Dim name As String
    Dim value As String
  End Structure

#Region "Settings file should look like this..."
  '
  '  <?xml version="1.0" encoding="utf-8"?>
  '  <configuration>
  '    <appSettings>
  '      <add key = "broker" value="inventory" name = "Broker Name" />
  '      <add key = "user" value="inventory" name = "Control Number" />
  '    </appSettings>
  '  </configuration>
#End Region


  Private Const _defaultFile As String = "Settings.xml"

  Dim _data As Dictionary(Of String, DataListItem) = Nothing

  Property Item(ByVal key As String) As DataListItem
    Get
      If _data Is Nothing Then
        _Load(_defaultFile)
      End If
      ' An unknown key makes the dictionary indexer throw.
      Return _data(key)
    End Get
    Set(ByVal value As DataListItem)
      If _data Is Nothing Then
        _Load(_defaultFile)
      End If
        ' Adds the key if it is absent and replaces the item otherwise; the entry is stored under
        ' this key argument, not under value.key.
        _data(key) = value
    End Set
  End Property

  Sub Load(Optional ByVal filename As String = "Settings.xml")
    _Load(filename)
  End Sub

  Sub Save(Optional ByVal filename As String = "Settings.xml")
    If Not _data Is Nothing Then
      _Save(filename)
    End If
  End Sub

  Private Sub _Load(Optional ByVal filename As String = "Settings.xml")
    ' The settings are read into a new list, which replaces the old one only once all is read.
    Dim data As New Dictionary(Of String, DataListItem)

    Dim doc As New Xml.XmlDocument
    ' With no resolver, external DTDs and entities are not fetched.
    doc.XmlResolver = Nothing
    doc.Load(filename)

    Dim _root As Xml.XmlElement
    _root = doc.DocumentElement
    Dim nodes As Xml.XmlNodeList = _root.ChildNodes(0).ChildNodes

    Dim d As DataListItem

    For Each node As Xml.XmlNode In nodes
      d = New DataListItem
      ' A missing attribute or a duplicate key throws, which leaves the previous table untouched.
      d.key = node.Attributes("key").Value
      d.value = node.Attributes("value").Value
      d.name = node.Attributes("name").Value
      data.Add(d.key, d)
    Next
    _data = data
  End Sub

  Private Sub _Save(Optional ByVal filename As String = "Settings.xml")
    Dim xmlt As New Xml.XmlTextWriter(filename, Text.Encoding.UTF8)
    xmlt.WriteStartDocument()
    xmlt.WriteStartElement("configuration")
    xmlt.WriteStartElement("appSettings")

    Dim d As DataListItem
    For Each kv As KeyValuePair(Of String, DataListItem) In _data
      d = kv.Value
      xmlt.WriteStartElement("add")
      ' Writes the dictionary key, so entries stored by Item's setter keep the key they were set
      ' under.
      xmlt.WriteAttributeString("key", kv.Key)
      xmlt.WriteAttributeString("value", d.value)
      xmlt.WriteAttributeString("name", d.name)
      xmlt.WriteEndElement()
    Next

    xmlt.WriteEndElement()
    xmlt.WriteEndElement()
    xmlt.Close()
  End Sub
End Module
