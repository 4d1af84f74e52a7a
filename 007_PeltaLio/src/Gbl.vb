' Program-wide shared state: an array of frmMain forms and two flags.
Option Explicit On
Option Strict On
Option Compare Binary

Module Gbl
	Public pmForms As frmMain()
	Public shuttingdown As Boolean = False
	Public validDeviceSelected As Boolean = False
End Module
