' Stand-in for the BASS audio library's .NET wrapper, Un4seen.Bass (see README).
Imports System.Net

Namespace Un4seen.Bass

    Public NotInheritable Class BassNet
        ''' <summary>Takes the registration call; it unlocks nothing.</summary>
        Public Shared Sub Registration(ByVal eMail As String, ByVal registrationKey As String)
        End Sub
    End Class

    ''' <summary>The tags of a stream.</summary>
    Public Class TAG_INFO
    End Class

    Public Delegate Sub DOWNLOADPROC(ByVal buffer As IntPtr, ByVal length As Integer, ByVal user As IntPtr)

    Public Delegate Sub SYNCPROC(ByVal handle As Integer, ByVal channel As Integer, ByVal data As Integer, ByVal user As IntPtr)

    Public Enum BASSInit
        BASS_DEVICE_DEFAULT = 0
    End Enum

    Public Enum BASSFlag
        BASS_DEFAULT = 0
    End Enum

    Public Enum BASSActive
        BASS_ACTIVE_STOPPED
        BASS_ACTIVE_PLAYING
        BASS_ACTIVE_PAUSED
    End Enum

    Public Enum BASSError
        BASS_OK
        BASS_ERROR_FILEOPEN
        BASS_ERROR_HANDLE
    End Enum

    ''' <summary>
    ''' Streams from the network. A stream is an open HTTP response, and its channel keeps the state
    ''' that play, pause and stop give it. Sound output is a device and is not rebuilt: nothing is
    ''' heard.
    ''' </summary>
    Public NotInheritable Class Bass

        Private Shared ReadOnly streams As New Dictionary(Of Integer, WebResponse)
        Private Shared ReadOnly states As New Dictionary(Of Integer, BASSActive)
        Private Shared lastHandle As Integer
        Private Shared lastError As BASSError

        ''' <summary>
        ''' Always succeeds and ignores its arguments, whereas BASS opens the output device here and
        ''' can fail, for instance when it is already initialised.
        ''' </summary>
        Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr) As Boolean
            Return True
        End Function

        ''' <summary>Opens url through the default proxy; 0, with an error code, when it does not answer.</summary>
        Public Shared Function BASS_StreamCreateURL(ByVal url As String, ByVal offset As Integer, ByVal flags As BASSFlag, ByVal proc As DOWNLOADPROC, ByVal user As IntPtr) As Integer
            ' Offset, flags, proc and user are ignored, so the download callback is never called,
            ' unlike BASS, which hands it the downloaded data.
            Dim response As WebResponse
            Try
                response = WebRequest.Create(url).GetResponse()
            Catch ex As Exception
                lastError = BASSError.BASS_ERROR_FILEOPEN
                Return 0
            End Try
            SyncLock streams
                lastHandle += 1
                streams(lastHandle) = response
                states(lastHandle) = BASSActive.BASS_ACTIVE_STOPPED
                lastError = BASSError.BASS_OK
                Return lastHandle
            End SyncLock
        End Function

        ''' <summary>
        ''' Restart is ignored; in BASS it makes the channel play from its start.
        ''' </summary>
        Public Shared Function BASS_ChannelPlay(ByVal handle As Integer, ByVal restart As Boolean) As Boolean
            Return SetState(handle, BASSActive.BASS_ACTIVE_PLAYING)
        End Function

        Public Shared Function BASS_ChannelPause(ByVal handle As Integer) As Boolean
            Return SetState(handle, BASSActive.BASS_ACTIVE_PAUSED)
        End Function

        Public Shared Function BASS_ChannelStop(ByVal handle As Integer) As Boolean
            Return SetState(handle, BASSActive.BASS_ACTIVE_STOPPED)
        End Function

        Public Shared Function BASS_ChannelIsActive(ByVal handle As Integer) As BASSActive
            SyncLock streams
                If states.ContainsKey(handle) Then Return states(handle)
                Return BASSActive.BASS_ACTIVE_STOPPED
            End SyncLock
        End Function

        Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
            SyncLock streams
                If Not SetState(handle, BASSActive.BASS_ACTIVE_STOPPED) Then Return False
                streams(handle).Close()
                streams.Remove(handle)
                states.Remove(handle)
                Return True
            End SyncLock
        End Function

        Public Shared Function BASS_ErrorGetCode() As BASSError
            Return lastError
        End Function

        Private Shared Function SetState(ByVal handle As Integer, ByVal state As BASSActive) As Boolean
            SyncLock streams
                If Not streams.ContainsKey(handle) Then
                    lastError = BASSError.BASS_ERROR_HANDLE
                    Return False
                End If
                states(handle) = state
                lastError = BASSError.BASS_OK
                Return True
            End SyncLock
        End Function

    End Class

End Namespace
