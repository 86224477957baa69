Namespace WincePda.Chinese.Barcode2D
	''' <summary>
	''' 二维扫描模块 (DeviceAPI.dll)
	''' </summary>
	Public Class Barcode
		Public Declare Sub InitModule Lib "DeviceAPI.dll" ()
		Public Declare Sub FreeModule Lib "DeviceAPI.dll" ()
		''' <summary>
		''' 扫描一次，条码写入 data，返回其字节数；0 或更小为未读到
		''' </summary>
		Public Declare Function scan_data Lib "DeviceAPI.dll" (ByVal data As Byte()) As Integer
	End Class
End Namespace
