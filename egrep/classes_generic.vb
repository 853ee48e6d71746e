' Time-string helpers for a game clock, plus two record classes that sort goals and penalties by
' that clock. The Shared functions in clsFormula turn clock text into seconds by keeping only the
' digits and reading the last two as seconds. They also format seconds or digit strings back into
' mmss or colon form, and they map clock keywords to period codes and period codes to labels.
' clsSortGoal and clsSortPenalty call anytime2sec inside CompareTo, so Array.Sort or List.Sort
' orders them by game time. Penalties are ordered further by player, minutes and start.
' clsTelraLor holds four public settings fields with their defaults.
Imports System.Drawing.Drawing2D
Imports LOS6Connector.Connector
Imports System.Data.SqlClient
Imports egreplib.elib

Public Class clsTelraLor
    Public scoutMode As Integer = 2
    Public useSFS As Boolean = True
    Public ignorePPPKcalcOnSave As Boolean = False
    Public resultChangeWarning As Boolean
End Class

Namespace talveno
    Public Class clsFormula
        ''' <summary>
        ''' Reads the last two digits as seconds and any earlier digits as minutes, so "12:34"
        ''' becomes "1234" and then 12*60+34 = 754. "5:07" gives 307. Input with no digits matches
        ''' no length test and returns 0. Seconds are not range-checked, so "199" gives 60+99 = 159.
        ''' </summary>
        Public Shared Function anytime2sec(ByVal zeit As String) As Integer
            zeit = returnNumbersOnly(zeit)
            Dim tmpmin_int As Integer
            Dim tmpsec_int As Integer
            If zeit.Length = 1 Then tmpsec_int = (Int(zeit))
            If zeit.Length = 2 Then tmpsec_int = (Int(zeit))
            If zeit.Length = 3 Then tmpmin_int = (Int(zeit.Substring(0, 1))) : tmpsec_int = (Int(zeit.Substring(1, 2)))
            If zeit.Length > 3 Then tmpmin_int = (Int(zeit.Substring(0, zeit.Length - 2))) : tmpsec_int = (Int(zeit.Substring(zeit.Length - 2, 2)))
            Return tmpmin_int * 60 + tmpsec_int
        End Function

        ''' <summary>
        ''' Nothing is treated as empty. Each character is kept only when it matches the Like
        ''' pattern for one ASCII digit, so separators such as ":" or "." are dropped and the digits
        ''' keep their order.
        ''' </summary>
        Public Shared Function returnNumbersOnly(ByVal sString As String) As String
            If IsNothing(sString) Then sString = ""
            Dim new_str As String = ""
            For b As Integer = 0 To sString.Length - 1
                If sString.Substring(b, 1) Like "[0-9]" Then
                    new_str += sString.Substring(b, 1)
                End If
            Next
            Return (new_str)
        End Function
        ''' <summary>
        ''' Returns minutes and seconds as two-digit groups with no separator, so 754 gives "1234",
        ''' the form anytime2sec reads back. Any negative input gives "0000". Minutes above 99 widen
        ''' the result, so 6000 gives "10000".
        ''' </summary>
        Public Shared Function sec2mmss(ByVal sec As Integer) As String
            If sec < 0 Then
                Return ("0000")
            Else
                ' Int floors the Double quotient, so 754/60 = 12.57 gives 12 minutes and leaves 34
                ' seconds.
                Dim minuten As Integer = Int(sec / 60)
                Dim sekunden As Integer = sec - (minuten * 60)
                Return (minuten.ToString("00") & sekunden.ToString("00"))
            End If
        End Function
        ''' <summary>
        ''' Puts a colon before the last two characters and pads short input, so "5" gives "00:05",
        ''' "507" gives "05:07" and "1234" gives "12:34". A single space counts as empty and returns
        ''' "".
        ''' </summary>
        Public Shared Function returnDottedNumbers(ByVal sString As String) As String
            Dim new_str As String = String.Empty
            If sString = " " Then sString = ""
            If sString.Length = 0 Then new_str = ""
            If sString.Length = 1 Then new_str = "00:0" & sString
            If sString.Length = 2 Then new_str = "00:" & sString
            If sString.Length = 3 Then new_str = "0" & sString.Substring(0, 1) & ":" & sString.Substring(1, 2)
            If sString.Length > 3 Then new_str = sString.Substring(0, sString.Length - 2) & ":" & sString.Substring(sString.Length - 2, 2)
            Return (new_str)
        End Function
        ''' <summary>
        ''' Same padding as returnDottedNumbers but with " : ", and then one leading zero is
        ''' removed, so "507" gives "5 : 07" and "5" gives "0 : 05".
        ''' </summary>
        Public Shared Function ReturnDottedNumbersWithSpace(ByVal sString As String) As String
            Dim new_str As String = String.Empty
            If sString = " " Then sString = ""
            If sString.Length = 0 Then new_str = ""
            If sString.Length = 1 Then new_str = "00 : 0" & sString
            If sString.Length = 2 Then new_str = "00 : " & sString
            If sString.Length = 3 Then new_str = "0" & sString.Substring(0, 1) & " : " & sString.Substring(1, 2)
            If sString.Length > 3 Then new_str = sString.Substring(0, sString.Length - 2) & " : " & sString.Substring(sString.Length - 2, 2)
            ' The padded results for one to three characters are seven long, so Substring(1, 6)
            ' keeps everything after the first character.
            If new_str.StartsWith("0") Then new_str = new_str.Substring(1, 6)
            Return (new_str)
        End Function

        ''' <summary>
        ''' Keywords map to period codes: 0 for pre-game, warm-up and break; 1 to 4 for regular
        ''' periods; 11 to 14 for overtimes; 99 for the shootout; and 100 for the end of the game.
        ''' Clock text such as "12:34" is not numeric but matches no Case, so it falls through like
        ''' a plain number.
        ''' </summary>
        Public Shared Function GetPeriodFromMMSS(ByVal time As String, ByVal periodNum As Integer, ByVal periodLengthSec As Integer, ByVal ovtNum As Integer, ByVal ovtLengthSec As Integer, ByVal hasGWS As Boolean) As Integer
            If Not IsNumeric(time) Then
                Select Case time
                    Case "PRE-GAME" : Return 0
                    Case "WARM-UP" : Return 0
                    Case "START-1" : Return 1
                    Case "START-2" : Return 2
                    Case "START-3" : Return 3
                    Case "START-4" : Return 4
                    Case "START-OVT", "START-OT" : Return 11
                    Case "START-OT2" : Return 12
                    Case "START-OT3" : Return 13
                    Case "START-OT4" : Return 14
                    Case "START-PS" : Return 99

                    Case "END-1" : Return 1
                    Case "END-2" : Return 2
                    Case "END-3" : Return 3
                    Case "END-4" : Return 4
                    Case "END-OVT", "END-OT" : Return 11
                    Case "END-OT2" : Return 12
                    Case "END-OT3" : Return 13
                    Case "END-OT4" : Return 14
                    Case "END-GAME" : Return 100
                    Case "BREAK" : Return 0
                End Select
            End If
            ' The same rule as for a game time: PeriodCalcExtensions.GetPeriodFromGametime.
            Return e_grep.Timing.PeriodCalcExtensions.GetPeriodFromGametime(anytime2sec(time), periodNum, periodLengthSec, ovtNum, ovtLengthSec, hasGWS)
        End Function

        ''' <summary>
        ''' Codes 11 to 98 read "OT" and 99 reads "SO". Every other code, including 100 for the end
        ''' of the game, is shown as its number.
        ''' </summary>
        Public Shared Function GetHumanReadablePeriod(ByVal period As Integer) As String
            If period > 10 And period <= 98 Then
                Return ("OT")
            ElseIf period = 99 Then
                Return ("SO")
            Else
                Return period.ToString
            End If
        End Function
        ''' <summary>
        ''' Values below ten get a leading "0", so 7 gives "07".
        ''' </summary>
        Public Shared Function leadingZero2stellig(ByVal zahl As Integer) As String
            If zahl < 10 Then
                Return ("0" & zahl.ToString)
            Else
                Return (zahl.ToString)
            End If
        End Function

        ''' <summary>
        ''' x is the fallback for any text IsNumeric rejects. Accepted text goes through CInt, which
        ''' rounds decimals to the nearest even integer, so "2.5" gives 2.
        ''' </summary>
        Public Shared Function returnIntOrX(ByVal str As String, ByVal x As Integer) As Integer
            If IsNumeric(str) Then
                Return (CInt(str))
            Else
                Return (x)
            End If
        End Function
        ''' <summary>
        ''' A zero maximum returns 0 instead of dividing. Otherwise, for example, 3 of 12 gives 25.
        ''' </summary>
        Public Shared Function prozent(ByVal wert As Double, ByVal maximum As Double) As Double
            If maximum = 0 Then Return (0)
            Return (wert * 100 / maximum)
        End Function
    End Class
End Namespace


Public Class clsSortGoal
    Implements IComparable
    Public Sub New()

    End Sub
    Public Property goalnr As String
    Public Property time As String
    Public Property player As String
    Public Property assist As String
    Public Property assist2 As String
    Public Property gamestr As String
    Public Property special As String
    Public Property p1 As String
    Public Property p2 As String
    Public Property p3 As String
    Public Property p4 As String
    Public Property p5 As String
    Public Property p6 As String
    Public Property n1 As String
    Public Property n2 As String
    Public Property n3 As String
    Public Property n4 As String
    Public Property n5 As String
    Public Property n6 As String
    Public Property extra3 As String
    Public Property extra4 As String

    ''' <summary>
    ''' Sorts ascending by time in seconds. obj.time is late-bound, so an obj without that member,
    ''' or any other exception, makes the pair compare as equal.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Try
            If talveno.clsFormula.anytime2sec(obj.time) < talveno.clsFormula.anytime2sec(time) Then Return 1
            If talveno.clsFormula.anytime2sec(obj.time) > talveno.clsFormula.anytime2sec(time) Then Return -1
            If talveno.clsFormula.anytime2sec(obj.time) = talveno.clsFormula.anytime2sec(time) Then Return 0
        Catch ex As Exception

        End Try
        Return 0
    End Function
End Class

Public Class clsSortPenalty
    Implements IComparable
    Public Sub New()

    End Sub

    Public Property time As String
    Public Property player As String
    Public Property pim As String
    Public Property offence As String
    Public Property start As String
    Public Property ende As String
    Public Property extra5 As String
    Public Property extra6 As String

    ''' <summary>
    ''' Orders by time, then by numeric player, then by minutes, then by start time, each ascending.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Try
            If talveno.clsFormula.anytime2sec(obj.time) < talveno.clsFormula.anytime2sec(time) Then Return 1
            If talveno.clsFormula.anytime2sec(obj.time) > talveno.clsFormula.anytime2sec(time) Then Return -1
            If talveno.clsFormula.anytime2sec(obj.time) = talveno.clsFormula.anytime2sec(time) Then
                ' CInt throws on non-numeric player or pim text; the Catch then makes the pair
                ' compare as equal.
                If CInt(obj.player) < CInt(player) Then Return 1
                If CInt(obj.player) > CInt(player) Then Return -1
                If CInt(obj.player) = CInt(player) Then
                    ' A 5-minute penalty sorts before a 2-minute one for the same player and time,
                    ' reversing the ascending rule below. Other values ascend, so 2 comes before
                    ' 10.
                    If CInt(obj.pim) = 2 And CInt(pim) = 5 Then Return -1
                    If CInt(obj.pim) = 5 And CInt(pim) = 2 Then Return 1
                    If CInt(obj.pim) < CInt(pim) Then Return 1
                    If CInt(obj.pim) > CInt(pim) Then Return -1
                    If CInt(obj.pim) = CInt(pim) Then
                        If talveno.clsFormula.anytime2sec(obj.start) < talveno.clsFormula.anytime2sec(start) Then Return 1
                        If talveno.clsFormula.anytime2sec(obj.start) > talveno.clsFormula.anytime2sec(start) Then Return -1
                        If talveno.clsFormula.anytime2sec(obj.start) = talveno.clsFormula.anytime2sec(start) Then Return 0
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        Return 0
    End Function
End Class
