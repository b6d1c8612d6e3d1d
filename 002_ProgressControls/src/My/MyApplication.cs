namespace ProgressControls.My
{
		[System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "10.0.0.0"), System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
	internal partial class MyApplication : Microsoft.VisualBasic.ApplicationServices.ApplicationBase
	{
	}
	
}
