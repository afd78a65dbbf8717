' Keeps an ordered, 1-based list of Location objects and moves it to and from XML as a Locations
' element with one Location child per entry. ToXML and FromXML work on a caller's writer or
' reader, and the stream methods wrap a stream in fragment-level writers and readers around them.
' Copy and Clone write the source to a memory stream and read it back, giving new Location objects
' that share none with the source.
Option Explicit On
Option Strict On
Imports System.Xml
Imports Microsoft.VisualBasic

Friend Class LocationList
    Implements IEnumerable

    Private m_oLocations As Collection

    Const XML_ELEMENT_LOCATIONS As String = "Locations"
    Const XML_ELEMENT_LOCATION As String = "Location"
    
    Public Sub New()
        m_oLocations = New Collection()
    End Sub
    Public Sub Add(ByRef TheLocation As Location)
        m_oLocations.Add(TheLocation)
    End Sub
    Public Sub Remove(ByVal Index As Integer)
        If IndexValid(Index) = False Then Exit Sub

        m_oLocations.Remove(Index)

    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            Return m_oLocations.Count
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal Index As Integer) As Location
        Get
            If IndexValid(Index) = False Then Return Nothing

            Return CType(m_oLocations.Item(Index), Location)

        End Get
    End Property
    ''' <summary>
    ''' Accepts 1 through Count, the range the Collection uses; with three entries, 0 and 4 both
    ''' fail, so Item returns Nothing and Remove does nothing.
    ''' </summary>
    Private Function IndexValid(ByVal Index As Integer) As Boolean

        If Index < 1 Then Return False
        If Index > m_oLocations.Count Then Return False

        Return True

    End Function
    Public Sub Clear()
        m_oLocations.Clear()
    End Sub
    Public Function Clone(Optional ByVal IncludeData As Boolean = False) As LocationList

        Dim oReturnObject As LocationList
        oReturnObject = New LocationList()

        oReturnObject.Copy(Me, IncludeData)

        Return oReturnObject

    End Function
    ''' <summary>
    ''' The source is written out before Me.Clear runs, so copying a list onto itself keeps its
    ''' entries. When IncludeData is False, Location.FromXML resets Days and NearMisses, so the
    ''' copied entries carry only Name and Picture.
    ''' </summary>
    Public Sub Copy(ByRef LocationListToCopyFrom As LocationList, Optional ByVal IncludeData As Boolean = False)
        Dim Stream As System.IO.Stream

        Stream = New System.IO.MemoryStream
        LocationListToCopyFrom.ToXMLStream(Stream, IncludeData)
        ' Rewinds so the reader starts at the Locations element; this works because the writer's
        ' Close leaves the memory stream open, which is the XmlWriterSettings default.
        Stream.Position = 0
        Me.Clear()
        Me.FromXMLStream(Stream)

    End Sub
    Public Sub ToXMLStream(ByRef TheStream As System.IO.Stream, Optional ByVal IncludeData As Boolean = False)

        Dim Writer As XmlWriter
        Dim WriterSettings As XmlWriterSettings

        WriterSettings = New XmlWriterSettings

        If TheStream Is Nothing Then Exit Sub
        WriterSettings.ConformanceLevel = ConformanceLevel.Fragment
        WriterSettings.Indent = True
        Writer = XmlWriter.Create(TheStream, WriterSettings)
        ToXML(Writer, IncludeData)
        Writer.Close()

    End Sub
    Public Function FromXMLStream(ByRef TheStream As System.IO.Stream) As Boolean

        Dim Reader As XmlReader
        Dim ReaderSettings As XmlReaderSettings

        ReaderSettings = New XmlReaderSettings

        If TheStream Is Nothing Then Return False
        ReaderSettings.ConformanceLevel = ConformanceLevel.Fragment
        Reader = XmlReader.Create(TheStream, ReaderSettings)
        FromXMLStream = FromXML(Reader)
        Reader.Close()

    End Function
    Public Sub ToXML(ByRef Writer As XmlWriter, Optional ByVal IncludeData As Boolean = False)

        Writer.WriteStartElement(XML_ELEMENT_LOCATIONS)
        For Each TheLocation As Location In m_oLocations
            TheLocation.ToXML(Writer, IncludeData)
        Next
            Writer.WriteEndElement()

    End Sub
    ''' <summary>
    ''' Returns True when the reader is not on a Locations start tag, and adds nothing in that case;
    ''' locations added before an XmlException stay in the list when False is returned.
    ''' </summary>
    Public Function FromXML(ByRef Reader As XmlReader) As Boolean

        Dim SubtreeReader As XmlReader
        Dim TheLocation As Location

        Try

            If Reader.IsStartElement(XML_ELEMENT_LOCATIONS) = True Then
                ' ReadEndElement already moves on to the next node, so only other nodes are
                ' stepped over with Read.
                Reader.Read()
                Do While Not Reader.EOF
                    If Reader.IsStartElement(XML_ELEMENT_LOCATION) = True Then
                        ' ReadSubtree confines Location.FromXML to this one element; after the
                        ' subtree reader closes, the main reader sits on the Location end tag,
                        ' which ReadEndElement then consumes.
                        SubtreeReader = Reader.ReadSubtree
                        TheLocation = New Location
                        TheLocation.FromXML(SubtreeReader)
                        SubtreeReader.Close()
                        Me.Add(TheLocation)
                        Reader.ReadEndElement()
                    Else
                        Reader.Read()
                    End If
                Loop
            End If

        Catch XE As XmlException
            Return False
        End Try

        Return True
    End Function

#Region " IEnumerable Interface "

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return m_oLocations.GetEnumerator
    End Function

#End Region

End Class
