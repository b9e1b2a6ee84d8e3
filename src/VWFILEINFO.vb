Imports System.Runtime.InteropServices

''' <summary>
''' VWSoundGetFileInfo が参照渡しで埋める音声ファイルの情報です。length は再生時間（ミリ秒）で、
''' VWSoundGetTimeCounter の値と比べて再生の終わりを知ります。
''' </summary>
<StructLayout(LayoutKind.Sequential)>
Public Structure VWFILEINFO
    Public length As Long
End Structure
