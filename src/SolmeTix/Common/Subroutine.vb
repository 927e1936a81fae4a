' Supplies a busy-wait that keeps the Windows message loop pumping, plus helpers that round a
' Double up or down at a chosen decimal place.
Namespace SolmeTix.Common

    Public Class Subroutine
        Declare Function timeGetTime Lib "winmm.dll" () As UInteger

        Public Shared Sub Wait(ByVal waittime As Long)
            Dim t As Long = timeGetTime()
            ' timeGetTime counts milliseconds, so waittime is in milliseconds; DoEvents keeps the
            ' form responsive while the loop spins the CPU.
            While (timeGetTime() - t) < waittime
                Application.DoEvents()
            End While
        End Sub

    End Class

    Public Class Functions

        '****************************
        '小数点以下を任意の位置で切り上げする関数
        '
        '引数１：切り上げしたい数値
        '引数２：小数点以下の桁数
        Public Shared Function ToRoundUp(ByVal dValue As Double, _
            ByVal iDigits As Integer _
        ) As Double
            Dim dCoef As Double = System.Math.Pow(10, iDigits)

            ' Rounds away from zero: ToRoundUp(1.231, 2) gives Ceiling(123.1)/100 = 1.24, and
            ' -1.231 gives Floor(-123.1)/100 = -1.24.
            If dValue > 0 Then
                Return System.Math.Ceiling(dValue * dCoef) / dCoef
            Else
                Return System.Math.Floor(dValue * dCoef) / dCoef
            End If
        End Function
        '****************************
        '小数点以下を任意の位置で切り捨てする関数
        ' 
        '引数１：切り捨てしたい数値
        '引数２：小数点以下の桁数
        Public Shared Function ToRoundDown(ByVal dValue As Double, _
            ByVal iDigits As Integer _
        ) As Double

            Dim dCoef As Double = System.Math.Pow(10, iDigits)

            ' Rounds toward zero: 1.239 gives 1.23 and -1.239 gives -1.23.
            If dValue > 0 Then
                Return System.Math.Floor(dValue * dCoef) / dCoef
            Else
                Return System.Math.Ceiling(dValue * dCoef) / dCoef
            End If

        End Function

    End Class

End Namespace
