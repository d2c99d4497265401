/*
 * Two methods build a message naming themselves and echoing the integer they receive.
 */
using System;

[Obsolete]
public class ValueReporter
{
    [Obsolete]
    public string MyOwnPublicMethod(int InputInteger)
    {
        return "MyOwnPublicMethod: The caller passed a value of " + InputInteger.ToString();
    }

    [Obsolete]
    private string MyOwnPrivateMethod(int InputInteger)
    {
        return "MyOwnPrivateMethod: The caller passed a value of " + InputInteger.ToString();
    }
}
