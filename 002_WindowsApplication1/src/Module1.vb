''' <summary>
''' Registers the audio library, sets Form1's taskbar visibility from the StatusIcon setting, then
''' runs Form1 as the main form.
''' </summary>
Module Module1

    Sub Main()
        Un4seen.Bass.BassNet.Registration("registered.user@mail.example", "YOUR-BASS-REGISTRATION-KEY")
        Application.EnableVisualStyles()


        If My.Settings.StatusIcon = True Then
            Form1.ShowInTaskbar = True
        Else
            Form1.ShowInTaskbar = False
        End If

        Application.Run(Form1)


    End Sub

End Module
