' Declares Win32 window functions and a RECT structure, converts RECTs to and from text, and
' snapshots two screen regions placed relative to a game window's rectangle. Each region is
' captured, encoded as BMP bytes by Bitmap2Byte and passed to Form1.MD5, whose string is returned.
' The region's coordinates are also written into a Form1 text box. Stack_Push keeps a fixed-length
' history of strings with the newest at index 0 and reports how many leading entries are equal.
Imports System.Runtime.InteropServices

Module Module2
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Public Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Public Function CloseHandle(hHandle As IntPtr) As Boolean
    End Function


    <DllImport("user32.dll")>
    Public Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function


    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    ''' <summary>
    ''' Produces comma-separated text in the order left, top, right, bottom.
    ''' </summary>
    Public Function RECT2Str(__in_Rect As RECT) As String

        RECT2Str = __in_Rect.left.ToString + "," + __in_Rect.top.ToString + "," + __in_Rect.right.ToString + "," + __in_Rect.bottom.ToString

    End Function

    Public Function Str2Rect(__in_String As String) As RECT


        Dim Rect As New RECT
        Dim Rect_Str_Array() As String
        ' Expects four space-separated values in the order left, top, right, bottom. Each is
        ' converted to Integer implicitly, so fewer than four parts or non-numeric text throws.
        Rect_Str_Array = Split(__in_String, " ")

        Rect.left = Rect_Str_Array(0)
        Rect.top = Rect_Str_Array(1)
        Rect.right = Rect_Str_Array(2)
        Rect.bottom = Rect_Str_Array(3)

        Str2Rect = Rect

    End Function

    ''' <summary>
    ''' The VB upper bound of 10 makes each array 11 elements long.
    ''' </summary>
    Public Stack_MP(10) As String
    Public Stack_Poly(10) As String

    Public Function Get_Str_MP(__in_Resolution As String, __in_GameRect As RECT) As String

        Dim Rect_For_PIC_MP As New RECT

        ' A resolution string not listed here leaves all four fields at 0. That gives a zero-size
        ' snapshot, which the Bitmap constructor rejects.
        Select Case __in_Resolution
            Case "1366 x 768"
                ' For example, at 1366 x 768 with a window left of 100, the capture spans columns
                ' 734 to 863, a strip 129 pixels wide and 8 high.
                Rect_For_PIC_MP.left = __in_GameRect.left + 634
                Rect_For_PIC_MP.right = __in_GameRect.left + 763
                Rect_For_PIC_MP.top = __in_GameRect.top + 760
                Rect_For_PIC_MP.bottom = __in_GameRect.top + 768
            Case "1280 x 720"
                Rect_For_PIC_MP.left = __in_GameRect.left + 549
                Rect_For_PIC_MP.right = __in_GameRect.left + 679
                Rect_For_PIC_MP.top = __in_GameRect.top + 712
                Rect_For_PIC_MP.bottom = __in_GameRect.top + 720
            Case "1024 x 768"
                Rect_For_PIC_MP.left = __in_GameRect.left + 458
                Rect_For_PIC_MP.right = __in_GameRect.left + 587
                Rect_For_PIC_MP.top = __in_GameRect.top + 760
                Rect_For_PIC_MP.bottom = __in_GameRect.top + 768
            Case "800 x 600"
                Rect_For_PIC_MP.left = __in_GameRect.left + 451
                Rect_For_PIC_MP.right = __in_GameRect.left + 559
                Rect_For_PIC_MP.top = __in_GameRect.top + 592
                Rect_For_PIC_MP.bottom = __in_GameRect.top + 600
        End Select
        Form1.TextBox20.Text = RECT2Str(Rect_For_PIC_MP)
        ' Arguments go in the order left, right, top, bottom to match GetSnapshot's X1, X2, Y1, Y2
        ' parameters.
        Using Snapshot As Bitmap = GetSnapshot(Rect_For_PIC_MP.left, Rect_For_PIC_MP.right, Rect_For_PIC_MP.top, Rect_For_PIC_MP.bottom)
            Return Form1.MD5(Bitmap2Byte(Snapshot))
        End Using
    End Function

    Public Function Get_Str_Poly(__in_Resolution As String, __in_GameRect As RECT) As String
        Dim Rect_For_PIC_Poly As New RECT

        ' The region is anchored to the window's bottom-right corner and ignores the resolution
        ' argument. It is always 217 pixels wide and 160 high.
        Rect_For_PIC_Poly.left = __in_GameRect.right - 275
        Rect_For_PIC_Poly.right = __in_GameRect.right - 58
        Rect_For_PIC_Poly.top = __in_GameRect.bottom - 285
        Rect_For_PIC_Poly.bottom = __in_GameRect.bottom - 125

        Form1.TextBox23.Text = RECT2Str(Rect_For_PIC_Poly)
        Using Snapshot As Bitmap = GetSnapshot(Rect_For_PIC_Poly.left, Rect_For_PIC_Poly.right, Rect_For_PIC_Poly.top, Rect_For_PIC_Poly.bottom)
            Return Form1.MD5(Bitmap2Byte(Snapshot))
        End Using
    End Function

    Public Function Stack_Push(ByRef __inout_Stack() As String, __in_String As String) As Integer

        Dim i As Integer

        ' The loop walks backwards so each element is copied before it is overwritten. The last
        ' element is dropped.
        For i = __inout_Stack.Length - 2 To 0 Step -1

            __inout_Stack(i + 1) = __inout_Stack(i)

        Next i

        __inout_Stack(0) = __in_String

        ' Counts the run of equal entries from index 0. For example, pushing "a" onto a,a,b gives
        ' a,a,a,b and returns 3. If every entry matches, the array length is returned.
        For i = 0 To __inout_Stack.Length - 2

            If __inout_Stack(i) <> __inout_Stack(i + 1) Then Return i + 1

        Next i

        Return __inout_Stack.Length

    End Function

End Module
