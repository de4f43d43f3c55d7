Imports System.Runtime.InteropServices

<Assembly: ComVisible(False)>
