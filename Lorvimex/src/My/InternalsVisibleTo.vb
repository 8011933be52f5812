' tests/VbTests (MainformHost.vb) opens Mainform and reaches its designer controls, which are Friend.
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("VbTests")>
