using System.Text.RegularExpressions;
using MachineCodeGenerator;
using Xunit;

public class CodeGeneratorTests
{
    [Fact]
    public void GeneratedCodeIsTenHexDigitsAndStable()
    {
        string code = CodeGenerator.GeneratedCode();
        Assert.Matches(new Regex("^[0-9a-f]{10}$"), code);
        Assert.Equal(code, CodeGenerator.GeneratedCode());
    }
}
