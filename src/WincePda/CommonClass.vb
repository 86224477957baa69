' Wraps Windows CE native calls from coredll.dll and DeviceAPI.dll for a handheld device: shell
' file icons, fixed wave-file sounds, touch calibration and system power-off. Every member is
' Shared or a Declare, so callers use the class without creating an instance. GetIcon copies the
' native icon into a managed one before freeing the handle. The sound methods share one pattern:
' check that the file exists, start playback, and report only whether an exception occurred.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace WincePda
	Public Class CommonClass
		Public Declare Function SerialPortControl_Ex Lib "DeviceAPI.dll" (ByVal port As Byte, ByVal s As Byte) As Integer
		Public Declare Sub SerialPortSwitch_Ex Lib "DeviceAPI.dll" (ByVal iPort As Integer)
		Public Const SHGFI_ICON As UInt32 = &H100
		Public Const SHGFI_LARGEICON As UInt32 = &H0
		Public Const SHGFI_SMALLICON As UInt32 = &H1
		Public Const SHGFI_USEFILEATTRIBUTES As UInt32 = &H10
		''' <summary>
		''' Sequential layout with fixed 260- and 80-character buffers must match the native
		''' structure, because Marshal.SizeOf of it is passed as cbFileInfo.
		''' </summary>
		<StructLayout(LayoutKind.Sequential, CharSet := CharSet.Auto)> _
		Private Structure SHFILEINFO
			Public hIcon As IntPtr
			' : icon
			Public iIcon As Int32
			' : icoIndex
			Public dwAttributes As UInt32
			' : SFGAO_ flags
			<MarshalAs(UnmanagedType.ByValTStr, SizeConst := 260)> _
			Public szDisplayName As String
			' : display name (or path)
			<MarshalAs(UnmanagedType.ByValTStr, SizeConst := 80)> _
			Public szTypeName As String
			' : type name
		End Structure
		''' <summary>
		''' API函数
		''' </summary>
		Private Declare Auto Function SHGetFileInfo Lib "coredll.dll" (ByVal pszPath As String, ByVal dwFileAttributes As UInt32, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As UInt32, ByVal uFlags As UInt32) As IntPtr
		Public Declare Function DestroyIcon Lib "coredll.dll" (ByVal hIcon As IntPtr) As Integer

		Public Declare Function BitBlt Lib "CoreDLL.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Int32, ByVal nYDest As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hdcSrc As IntPtr, ByVal nXSrc As Int32, ByVal nYSrc As Int32, _
		 ByVal dwRop As Int32) As Boolean
		Public Shared pda_SCAN_KEY As Integer = &HEE

		Declare Sub GwesPowerOffSystem Lib "coredll.dll" ()
		Declare Sub TouchCalibrate Lib "coredll.dll" ()
		''' <summary>
		''' 获取文件图标
		''' </summary>
		''' <param name="fileName">文件全名</param>
		''' <param name="isLargeIcon">是否为大图标</param>
		''' <returns>传回图标；取不到时为 Nothing</returns>
		Public Shared Function GetIcon(ByVal fileName As String, ByVal isLargeIcon As Boolean) As Icon
			Dim hImg As IntPtr

			Dim sfi As New SHFILEINFO()

			' 使用SHGetFileInfo方法取得图标的句柄，并存放在SHFILEINFO结构实例中
			If isLargeIcon Then
				' 如果需要大图标
				hImg = SHGetFileInfo(fileName, 0, sfi, _
					CUInt(Marshal.SizeOf(sfi)), SHGFI_ICON Or SHGFI_LARGEICON)
			Else
				' 如果需要小图标
				hImg = SHGetFileInfo(fileName, 0, sfi, _
					CUInt(Marshal.SizeOf(sfi)), SHGFI_ICON Or SHGFI_SMALLICON)
			End If

			' No icon was retrieved: the handle stays zero.
			If sfi.hIcon = IntPtr.Zero Then
				Return Nothing
			End If

			' Icon.FromHandle does not own the handle, so a managed clone is taken first, letting
			' the native icon be destroyed next without invalidating the result.
			Dim iconCopy As Icon = TryCast(Icon.FromHandle(sfi.hIcon).Clone(), Icon)

			' The handle from SHGetFileInfo must be freed by the caller, or each call would leak
			' an icon.
			DestroyIcon(sfi.hIcon)

			Return iconCopy
		End Function
		Private Const filePath As String = "\Windows\Barcodebeep.wav"

		Private Shared filePath1 As String = "\Windows\beep.wav"
		Private Shared filePath2 As String = "\Windows\\beep1.wav"
		''' <summary>
		''' 获取程序当前路径
		''' </summary>
		''' <returns>当前路径字符串</returns>
		Public Shared Function getCurPath() As String
			Dim curpath As String
			' Uses the executing assembly's code base, not the process working directory, and
			' GetDirectoryName strips the file name.
			curpath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)
			Return curpath
		End Function

		''' <summary>
		''' 播放声音
		''' </summary>
		Public Shared Function PlaySound() As Boolean
			' Returns True even when the file is missing and nothing plays; False only when
			' constructing or starting the player throws.
			Try
				If System.IO.File.Exists(filePath) Then
					Dim sndplayer As New System.Media.SoundPlayer(filePath)
					' SoundPlayer.Play is asynchronous, so the method returns before the sound
					' ends.
					sndplayer.Play()
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function


		''' <summary>
		''' 播放声音
		''' </summary>
		Public Shared Function PlaySoundBeep() As Boolean
			Try
				' Same pattern as PlaySound but for the file in filePath1.
				If System.IO.File.Exists(filePath1) Then
					Dim sndplayer As New System.Media.SoundPlayer(filePath1)
					sndplayer.Play()
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function

		Public Shared Function PlaySoundBeep1() As Boolean
			Try
				' Same pattern again, for the file in filePath2.
				If System.IO.File.Exists(filePath2) Then
					Dim sndplayer As New System.Media.SoundPlayer(filePath2)
					sndplayer.Play()
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try

		End Function


		Public Shared Sub TouchTest()

			' Hands control to the system's touch-screen calibration.
			TouchCalibrate()
		End Sub
		Public Shared Sub PowerOffSystem()
			' Turns the device off through the native power-off call.
			GwesPowerOffSystem()
		End Sub
	End Class
End Namespace
