Module ControlExtensions
    'Turns double buffering on or off for any object derived from System.Windows.Forms.Control
    <System.Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffering(oTargetCtrl As System.Windows.Forms.Control, bEnable As Boolean)

        ' DoubleBuffered is protected on Control, so only reflection with the NonPublic flag can
        ' reach it from outside.
        Dim pi As System.Reflection.PropertyInfo = _
            oTargetCtrl.GetType.GetProperty("DoubleBuffered", _
                                            System.Reflection.BindingFlags.Instance Or _
                                            System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(oTargetCtrl, bEnable, Nothing)

    End Sub
End Module
