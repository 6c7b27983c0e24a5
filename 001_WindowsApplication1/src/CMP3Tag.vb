Imports System.IO
Imports System.Text

Public Class CMP3Tag

    Dim _Artist As String
    Dim _SongTitle As String
    Dim _Album As String
    Dim _Year As String
    Dim _Comment As String
    Dim _TrackNr As String
    Dim _Genre As String

    ' Artist of the song
    Public ReadOnly Property Artist() As String
        Get
            Return _Artist
        End Get
    End Property

    ' Title of the song
    Public ReadOnly Property SongTitle() As String
        Get
            Return _SongTitle
        End Get
    End Property

    ' Album on which the song can be found
    Public ReadOnly Property Album() As String
        Get
            Return _Album
        End Get
    End Property

    ' Year in which the song was released
    Public ReadOnly Property Year() As String
        Get
            Return _Year
        End Get
    End Property

    ' Comment on the song
    Public ReadOnly Property Comment() As String
        Get
            Return _Comment
        End Get
    End Property

    ' Number of the song on its album (ID3v1.1), "" where the tag has none
    Public ReadOnly Property TrackNr() As String
        Get
            Return _TrackNr
        End Get
    End Property

    ' Genre of the song, the name of the genre number the tag holds
    Public ReadOnly Property Genre() As String
        Get
            Return _Genre
        End Get
    End Property

    ' The genre numbers 0 to 79 of ID3v1
    Private Shared ReadOnly Genres() As String = ("Blues|Classic Rock|Country|Dance|Disco|Funk|Grunge|Hip-Hop|Jazz|Metal|New Age|Oldies|Other|Pop|R&B|Rap|Reggae|Rock|Techno|Industrial|" & _
        "Alternative|Ska|Death Metal|Pranks|Soundtrack|Euro-Techno|Ambient|Trip-Hop|Vocal|Jazz+Funk|Fusion|Trance|Classical|Instrumental|Acid|House|Game|Sound Clip|Gospel|Noise|" & _
        "AlternRock|Bass|Soul|Punk|Space|Meditative|Instrumental Pop|Instrumental Rock|Ethnic|Gothic|Darkwave|Techno-Industrial|Electronic|Pop-Folk|Eurodance|Dream|Southern Rock|Comedy|Cult|Gangsta|" & _
        "Top 40|Christian Rap|Pop/Funk|Jungle|Native American|Cabaret|New Wave|Psychadelic|Rave|Showtunes|Trailer|Lo-Fi|Tribal|Acid Punk|Acid Jazz|Polka|Retro|Musical|Rock & Roll|Hard Rock").Split("|"c)

    ' Extracts the tag data from a MP3 file
    Public Sub ReadFromFile(ByVal filename As String)

        ' Initalize tag data to empty strings
        _SongTitle = ""
        _Artist = ""
        _Album = ""
        _Year = ""
        _Comment = ""
        _TrackNr = ""
        _Genre = ""

        ' Open the MP3 file for reading
        Using stream As FileStream = New FileStream(filename, FileMode.Open, FileAccess.Read)
        ' The ID3v1 tag sits in the last 128 bytes of the file. Seek throws for files shorter than
        ' that.
        stream.Seek(-128, SeekOrigin.End)

        ' Read the last 128 bytes of the MP3 as that is where
        ' the tag data is stored

        Dim tagdata() As Byte = New Byte(2) {}
        ' The tag starts with the "TAG" marker, and without it all properties stay "". The fields
        ' follow in a fixed order (title 30, artist 30, album 30, year 4 bytes) and are read one
        ' after another, so the calls below must keep that order.
        stream.Read(tagdata, 0, 3)

        ' Check if the tag data exists
        If Encoding.ASCII.GetString(tagdata).Trim() = "TAG" Then

            ' Read the data from the file with the GetTagData
            ' helper method

            ' 30 chars for the song title
            _SongTitle = GetTagData(stream, 30)

            ' 30 chars for the artist of the song
            _Artist = GetTagData(stream, 30)

            ' 30 chars for the album the song is from
            _Album = GetTagData(stream, 30)

            ' 4 chars for the year of the album
            _Year = GetTagData(stream, 4)

            ' 30 bytes of comment; where byte 29 is zero and byte 30 isn't, byte 30 is the
            ' track number (ID3v1.1) and the comment has 28 bytes
            Dim comment() As Byte = New Byte(29) {}
            stream.Read(comment, 0, 30)
            If comment(28) = 0 AndAlso comment(29) <> 0 Then
                _TrackNr = comment(29).ToString
                comment(29) = 0
            End If
            _Comment = Encoding.Default.GetString(comment).Trim(Char.Parse(" "), Char.Parse(vbNullChar))

            ' 1 byte for the genre number
            Dim genre As Integer = stream.ReadByte()
            If genre >= 0 AndAlso genre < Genres.Length Then _Genre = Genres(genre)
        End If

        ' Close the MP3 file
        stream.Close()
        End Using
    End Sub

    ' Extracts data from the tag based on the
    ' position and size
    Private Function GetTagData(ByVal stream As Stream, ByVal length As Integer) As String
        Dim data() As Byte = New Byte((length - 1)) {}

        ' Read the data from the mp3
        stream.Read(data, 0, length)

        ' Encode the data as a string and trim of 
        ' any whitespace and empty characters
        Dim tag As String = Encoding.Default.GetString(data)
        ' Fields are padded with spaces or nulls, so "Song" followed by 26 nulls becomes "Song",
        ' and an all-padding field becomes "". Encoding.Default uses the system ANSI code page.
        tag = tag.Trim(Char.Parse(" "), Char.Parse(vbNullChar))

        Return tag
    End Function

End Class
