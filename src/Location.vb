' Holds one location's name, picture and two text data fields, and writes or reads them as a
' Location XML element. ToXML writes Name and Picture every time, but writes Days and NearMisses
' only when asked. FromXML reads back whatever child elements are present, so a round trip without
' the data fields leaves those two empty. LocationList drives both methods when it saves, loads or
' copies its entries.
Option Explicit On
Option Strict On
Imports System.Xml
Imports Microsoft.VisualBasic

Friend Class Location

    Private m_sName As String
    Private m_sPicture As String
    Private m_sDays As String
    Private m_sNearMisses As String

    Const XML_ELEMENT_LOCATION As String = "Location"
    Const XML_ELEMENT_NAME As String = "Name"
    Const XML_ELEMENT_PICTURE As String = "Picture"
    Const XML_ELEMENT_DAYS As String = "Days"
    Const XML_ELEMENT_NEAR_MISSES As String = "NearMisses"

    Public Property Name() As String
        Get
            Return m_sName
        End Get
        Set(ByVal Value As String)
            m_sName = Value
        End Set
    End Property
    Public Property Picture() As String
        Get
            Return m_sPicture
        End Get
        Set(ByVal Value As String)
            m_sPicture = Value
        End Set
    End Property
    Public Property Days() As String
        Get
            Return m_sDays
        End Get
        Set(ByVal Value As String)
            m_sDays = Value
        End Set
    End Property
    Public Property NearMisses() As String
        Get
            Return m_sNearMisses
        End Get
        Set(ByVal Value As String)
            m_sNearMisses = Value
        End Set
    End Property
    ''' <summary>
    ''' Only Name and Picture decide emptiness, so a location that has Days or NearMisses set but no
    ''' name or picture still counts as empty.
    ''' </summary>
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            If m_sName <> "" Then Return False
            If m_sPicture <> "" Then Return False

            Return True
        End Get
    End Property

    ''' <summary>
    ''' The writer must already be open at a point where a child element is allowed; the element is
    ''' closed here, so repeated calls write sibling locations one after another.
    ''' </summary>
    Public Sub ToXML(ByRef Writer As XmlWriter, Optional ByVal IncludeData As Boolean = False)

        With Writer

            .WriteStartElement(XML_ELEMENT_LOCATION)
            .WriteElementString(XML_ELEMENT_NAME, m_sName)
            .WriteElementString(XML_ELEMENT_PICTURE, m_sPicture)
            If IncludeData = True Then
                .WriteElementString(XML_ELEMENT_DAYS, m_sDays)
                .WriteElementString(XML_ELEMENT_NEAR_MISSES, m_sNearMisses)
            End If
            Writer.WriteEndElement()

        End With

    End Sub
    
    Public Sub FromXML(ByRef Reader As XmlReader)

        ' Returns without touching any field unless the reader sits on a Location start tag.
        If Reader.IsStartElement(XML_ELEMENT_LOCATION) = False Then Exit Sub

        ' Only the data fields are reset, so Name and Picture keep their previous values when the
        ' incoming element lacks them.
        m_sDays = ""
        m_sNearMisses = ""

        ' With a subtree reader, as LocationList passes, this loop ends after the Location end tag.
        ' Reading a value or skipping an element already moves on to the next node, so only other
        ' nodes are stepped over with Read.
        Reader.Read()
        Do While Not Reader.EOF
            If Reader.IsStartElement = True Then
                Select Case Reader.Name
                    Case XML_ELEMENT_NAME
                        m_sName = Reader.ReadElementContentAsString
                    Case XML_ELEMENT_PICTURE
                        m_sPicture = Reader.ReadElementContentAsString
                    Case XML_ELEMENT_DAYS
                        m_sDays = Reader.ReadElementContentAsString
                    Case XML_ELEMENT_NEAR_MISSES
                        m_sNearMisses = Reader.ReadElementContentAsString
                    ' Unknown children are skipped whole, including any nested content.
                    Case Else
                        Reader.Skip()
                End Select
            Else
                Reader.Read()
            End If
        Loop

    End Sub


End Class
