' libgdiplus is not safe when the finalizer thread deletes fonts while a UI thread uses them (a
' double free in GdipDeleteFontFamily once ended a run): what earlier tests left is finalized before
' each test, while the test thread waits.
<Assembly: FinalizeBeforeEachTest>

<AttributeUsage(AttributeTargets.Assembly)>
Public Class FinalizeBeforeEachTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub Before(ByVal methodUnderTest As Reflection.MethodInfo)
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
End Class
