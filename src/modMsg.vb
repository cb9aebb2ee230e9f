''' <summary>
''' Turns a message number into text and a box style, shows it in a modal box titled with the main
''' form's caption, and returns the pressed button as a Short. Control runs through one Select Case
''' on the message number, and every branch jumps to the shared NormalFinish label, which holds the
''' only MsgBox call. Device-specific wording comes from a nested Select Case on DEF_TARGET. The
''' detail message also reads the current values of strSelectDestination and strSelectComPort, so it
''' shows whatever those hold at the moment of the call.
''' </summary>
Module modMsg
    ''' <summary>
    ''' Shows message number intMsg in a box titled with the main form's caption and returns the
    ''' button pressed. 110 to 120 report a finished update, 11 and 103 give program details, and
    ''' 100 to 102 report failures.
    ''' </summary>
    Public Function SubMsg(ByRef intMsg As Short, ByRef strMsg As String) As Short
        ' Each listed branch sets this to the button and icon flags handed to MsgBox.
        Dim intStyle As Microsoft.VisualBasic.MsgBoxStyle
        Dim Msg As String

        ' Msg is set before the error handler is armed, so it is never unassigned when MsgBox
        ' runs.
        Msg = ""

        ' From here on, any runtime error, including one raised while showing the box, jumps to
        ' ErrorHandler and leaves the return value at its default.
        On Error GoTo ErrorHandler

        Dim Caption As String

        ' The caption is read on every call, so a change to the main form's text shows in later
        ' boxes.
        Caption = FrmMain.Text

        ' A number not listed here still reaches NormalFinish and shows an empty box with only an
        ' OK button, since Msg starts empty and intStyle at zero.
        Select Case intMsg
            ' Each completion message is two lines joined by vbCrLf, and its version number is
            ' literal text rather than a value read from the device, so shipping other firmware
            ' means editing these strings.
            Case MSG_COMPLETE_DWT_B01
                Msg = "Firmware of DWT-B01 was updated to 1.20." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWT-B01."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWR_S01D
                Msg = "Firmware of DWR-S01D was updated to 1.12." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWR-S01D."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWT_P01
                Msg = "Firmware of DWT-P01 was updated to 1.20." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWT-P01."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWM_01
                Msg = "Firmware of DWM-01 was updated to 1.10." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWM-01."
                intStyle = vbInformation
                GoTo NormalFinish
            ' This case and the first one differ only in the version number written into the text.
            Case MSG_COMPLETE_DWT_B01_E
                Msg = "Firmware of DWT-B01 was updated to 2.10." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWT-B01."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWT_P01_E
                Msg = "Firmware of DWT-P01 was updated to 2.10." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWT-P01."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWR_S02D
                Msg = "Firmware of DWR-S02D was updated to 1.02." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWR-S02D."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWM_02
                Msg = "Firmware of DWM-02 was updated to 1.01." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWM-02."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_COMPLETE_DWR_S02DN
                Msg = "Firmware of DWR-S02DN was updated to 1.18." & vbCrLf
                Msg = Msg & "Please confirm a version from a VERSION menu of DWR-S02DN."
                intStyle = vbInformation
                GoTo NormalFinish
            Case MSG_VERSION
                ' The selector is the constant DEF_TARGET, so only the TARGET_DWR_S02DN text is ever
                ' used; the same holds for the device name in 100, 102 and 103.
                Select Case DEF_TARGET
                    Case TARGET_DWT_B01
                        ' The lone "and" is centred by leading spaces and sits between blank
                        ' lines, because each vbCrLf pair leaves an empty line.
                        Msg = "Version 1.20 Updater for DWT-B01 Version 1.XX unit." & vbCrLf & vbCrLf
                        Msg = Msg & "                               and" & vbCrLf & vbCrLf
                        Msg = Msg & "Version 2.10 Updater for DWT-B01 Version 2.XX unit."
                    Case TARGET_DWR_S01D
                        Msg = "DWR-S01D Version 1.12 Updater"
                    Case TARGET_DWT_P01
                        Msg = "Version 1.20 Updater for DWT-P01 Version 1.XX unit." & vbCrLf & vbCrLf
                        Msg = Msg & "                               and" & vbCrLf & vbCrLf
                        Msg = Msg & "Version 2.10 Updater for DWT-P01 Version 2.XX unit."
                    Case TARGET_DWM_01
                        Msg = "DWM-01 Version 1.10 Updater"
                    Case TARGET_DWR_S02D
                        Msg = "DWR-S02D Version 1.02 Updater"
                    Case TARGET_DWM_02
                        Msg = "DWM-02 Version 1.01 Updater"
                    Case TARGET_DWR_S02DN
                        Msg = "DWR-S02DN Version 1.18 Updater"
                End Select
                ' vbOKOnly is the same value as the zero default, so this box has an OK button and
                ' no icon.
                intStyle = vbOKOnly
                GoTo NormalFinish
            Case MSG_ERR_CONNECT
                ' The text is built from a fixed opening, a device name chosen by DEF_TARGET and a
                ' fixed ending. If DEF_TARGET matched no case, the name would be missing and the
                ' first line would read "Please identify connection between  and PC." with two
                ' spaces.
                Msg = "Please identify connection between "
                Select Case DEF_TARGET
                    Case TARGET_DWT_B01
                        Msg = Msg & "DWT-B01"
                    Case TARGET_DWR_S01D
                        Msg = Msg & "DWR-S01D"
                    Case TARGET_DWT_P01
                        Msg = Msg & "DWT-P01"
                    Case TARGET_DWM_01
                        Msg = Msg & "DWM-01"
                    Case TARGET_DWR_S02D
                        Msg = Msg & "DWR-S02D"
                    Case TARGET_DWM_02
                        Msg = Msg & "DWM-02"
                    Case TARGET_DWR_S02DN
                        Msg = Msg & "DWR-S02DN"
                End Select
                Msg = Msg & " and PC." & vbCrLf
                Msg = Msg & "Or please install USB driver."
                ' Critical style marks 100 to 102 as failures, while 110 to 120 use the
                ' information style.
                intStyle = vbCritical
                GoTo NormalFinish
            Case MSG_ERR_DESTINATION
                ' This text is fixed and, unlike its neighbours, includes no device name.
                Msg = "Unknown destination was detected."
                intStyle = vbCritical
                GoTo NormalFinish
            Case MSG_ERR_UPDATE
                ' This uses the same three-part build as the connection message, with the device
                ' name placed between "After rebooting " and the comma.
                Msg = "An error occurred during update. After rebooting "
                Select Case DEF_TARGET
                    Case TARGET_DWT_B01
                        Msg = Msg & "DWT-B01"
                    Case TARGET_DWR_S01D
                        Msg = Msg & "DWR-S01D"
                    Case TARGET_DWT_P01
                        Msg = Msg & "DWT-P01"
                    Case TARGET_DWM_01
                        Msg = Msg & "DWM-01"
                    Case TARGET_DWR_S02D
                        Msg = Msg & "DWR-S02D"
                    Case TARGET_DWM_02
                        Msg = Msg & "DWM-02"
                    Case TARGET_DWR_S02DN
                        Msg = Msg & "DWR-S02DN"
                End Select
                Msg = Msg & ", please update it again."
                intStyle = vbCritical
                GoTo NormalFinish
            Case MSG_VERSION_DETAIL
                ' With no matching target, Msg stays empty, and the box would open straight on the
                ' GUI line.
                Select Case DEF_TARGET
                    Case TARGET_DWT_B01
                        Msg = "DWT-B01 Version 1.20/2.10 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWR_S01D
                        Msg = "DWR-S01D Version 1.12 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWT_P01
                        Msg = "DWT-P01 Version 1.20/2.10 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWM_01
                        Msg = "DWM-01 Version 1.10 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWR_S02D
                        Msg = "DWR-S02D Version 1.02 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWM_02
                        Msg = "DWM-02 Version 1.01 Updater" & vbCrLf & vbCrLf
                    Case TARGET_DWR_S02DN
                        Msg = "DWR-S02DN Version 1.18 Updater" & vbCrLf & vbCrLf
                End Select
                ' These two lines are fixed literals, not values taken from the build.
                Msg = Msg & "GUI Version: 1.01" & vbCrLf & vbCrLf
                Msg = Msg & "Date: 170511A" & vbCrLf & vbCrLf
                ' Shows the selected destination and COM port as they stand when the box opens; an
                ' empty port reads "Nothing".
                Msg = Msg & "Destination: " & strSelectDestination & vbCrLf & vbCrLf
                Msg = Msg & "COM Port: "
                ' In Visual Basic, a string that is Nothing compares equal to "", so an unset port
                ' also prints "Nothing".
                If strSelectComPort <> "" Then
                    Msg = Msg & strSelectComPort
                Else
                    Msg = Msg & "Nothing"
                End If
                intStyle = vbOKOnly
                GoTo NormalFinish
        End Select

' Every listed case arrives here by GoTo, and an unlisted number also reaches this point by
' falling out of the Select.
NormalFinish:
        ' The box blocks until dismissed; its result is narrowed to Short for the caller.
        SubMsg = CShort(MsgBox(Msg, intStyle, Caption))
        ' Exit keeps the normal path from running into the error label.
        Exit Function

' Any error before the box opens ends silently with a result of 0 and no message.
ErrorHandler:
    End Function
End Module
