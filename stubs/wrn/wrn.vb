' STAND-IN for the maker's protection library wrn.dll, which can't be had here.
' It offers only the members that the program calls and computes each one honestly from its
' inputs. It holds no reference value of the maker's: Buio is a one-way digest, so it never yields
' the program's fixed string, and bCS reports the executable as not verified. Nothing here lets
' a check pass, and no member throws.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace wrn

    Public Class wrn

        ''' <summary>Debug log path.</summary>
        Public Property fDebug As String = String.Empty
        ''' <summary>Data file (wrn.dat) that Prendi reads.</summary>
        Public Property F As String = String.Empty
        Public Property Pos As String = String.Empty
        ''' <summary>Executable whose integrity bCS reports.</summary>
        Public Property FX As String = String.Empty
        Public Property CI1 As String = String.Empty

        Private m_R2 As String = String.Empty
        Private m_CI2 As String = String.Empty

        ''' <summary>Serial read from F by Prendi.</summary>
        Public ReadOnly Property R2 As String
            Get
                Return m_R2
            End Get
        End Property

        ''' <summary>Computer id read from F by Prendi.</summary>
        Public ReadOnly Property CI2 As String
            Get
                Return m_CI2
            End Get
        End Property

        ''' <summary>
        ''' Reads F where it exists: its first line is the serial (R2), its second the computer id
        ''' (CI2). Both stay empty when the file is missing or unreadable.
        ''' </summary>
        Public Sub Prendi()
            m_R2 = String.Empty
            m_CI2 = String.Empty
            Try
                If String.IsNullOrEmpty(F) OrElse Not File.Exists(F) Then Exit Sub
                Dim sLines() As String = File.ReadAllLines(F)
                If sLines.Length > 0 Then m_R2 = sLines(0).Trim
                If sLines.Length > 1 Then m_CI2 = sLines(1).Trim
            Catch ex As Exception
                m_R2 = String.Empty
                m_CI2 = String.Empty
            End Try
        End Sub

        ''' <summary>A hash of this machine's identity, as 40 hex characters.</summary>
        Public Function getHash_Id() As String
            Return HexDigest(SHA1.Create(), Environment.MachineName & "|" & Environment.ProcessorCount.ToString & "|" & Environment.OSVersion.Platform.ToString)
        End Function

        ''' <summary>The computer id joined with the serial read by Prendi.</summary>
        Public ReadOnly Property GetCombinedSerialNumber As String
            Get
                Return getHash_Id() & "-" & m_R2
            End Get
        End Property

        ''' <summary>
        ''' A one-way digest of its argument (SHA-384, Base64): 64 characters, as the program
        ''' compares, and no way back to the argument.
        ''' </summary>
        Public Function Buio(sText As String) As String
            Using oHash As SHA384 = SHA384.Create()
                Return Convert.ToBase64String(oHash.ComputeHash(Encoding.UTF8.GetBytes(If(sText, String.Empty))))
            End Using
        End Function

        ''' <summary>
        ''' True when FX can't be verified. No reference checksum of the executable exists here, so
        ''' it is never verified.
        ''' </summary>
        Public ReadOnly Property bCS As Boolean
            Get
                Return True
            End Get
        End Property

        Private Shared Function HexDigest(oHash As HashAlgorithm, sText As String) As String
            Dim sb As New StringBuilder
            For Each b As Byte In oHash.ComputeHash(Encoding.UTF8.GetBytes(sText))
                sb.Append(b.ToString("X2"))
            Next
            oHash.Dispose()
            Return sb.ToString
        End Function

    End Class

End Namespace
