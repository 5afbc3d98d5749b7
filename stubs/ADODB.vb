' Stand-in for ADODB (Microsoft ActiveX Data Objects), which doesn't exist here.
Namespace Global.ADODB
End Namespace
