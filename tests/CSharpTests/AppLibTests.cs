using System;
using System.Reflection;
using App.Errors;
using App.Errors3;
using App.Keys;
using CsvParsing;
using e;
using Xunit;

[assembly: BrateNixUpdateable("text", 7, true)]

public class AppLibTests
{
    [Fact]
    public void CsvReaderSplitsFieldsWithQuotesAndEscapes()
    {
        CsvReader reader = new CsvReader("a, \"b,c\" ,d\\,e,\"x\\y\"");
        Assert.Equal("a", reader.ReadField());
        Assert.Equal("b,c", reader.ReadField());
        Assert.Equal("d,e", reader.ReadField());
        Assert.True(reader.HasMoreFields());
        Assert.Equal("x\\y", reader.ReadField());
        Assert.False(reader.HasMoreFields());
        Assert.Null(reader.ReadField());
    }

    [Fact]
    public void CsvReaderKeepsEmptyFieldsAndTakesOtherDelimiters()
    {
        CsvReader trailing = new CsvReader("a,");
        Assert.Equal("a", trailing.ReadField());
        Assert.Equal("", trailing.ReadField());
        Assert.Null(trailing.ReadField());
        Assert.Equal("", new CsvReader("").ReadField());
        CsvReader semicolons = new CsvReader("1;\\\"2;3", ';');
        Assert.Equal("1", semicolons.ReadField());
        Assert.Equal("\"2", semicolons.ReadField());
        Assert.Equal("3", semicolons.ReadField());
    }

    [Fact]
    public void TripleKeysWithEqualPartsAreEqualWhateverTheirOptions()
    {
        TripleKey key = new TripleKey(new KeyPart("a"), new KeyPart("b"), new KeyPart("c"));
        TripleKey same = new TripleKey(new KeyPart("a"), new KeyPart("b"), new KeyPart("c"), new KeyOptions());
        Assert.Equal(key, same);
        Assert.Equal(key.GetHashCode(), same.GetHashCode());
        Assert.NotEqual(key, new TripleKey(new KeyPart("a"), new KeyPart("b"), new KeyPart("d")));
        Assert.NotEqual(key, new TripleKey(new KeyPart("b"), new KeyPart("a"), new KeyPart("c")));
        Assert.False(key.Equals("a"));
        Assert.False(key.Equals(null));
    }

    [Fact]
    public void TripleKeyRefusesAMissingPartNamingWhichOne()
    {
        KeyPart part = new KeyPart("a");
        Assert.Equal("FirstPartArgument", Assert.Throws<ArgumentNullException>(() => new TripleKey(null, part, part)).ParamName);
        Assert.Equal("SecondPartArgument", Assert.Throws<ArgumentNullException>(() => new TripleKey(part, null, part)).ParamName);
        Assert.Equal("ThirdPartArgument", Assert.Throws<ArgumentNullException>(() => new TripleKey(part, part, null)).ParamName);
    }

    [Fact]
    public void ExceptionTypesKeepMessageCauseAndHierarchy()
    {
        Exception cause = new InvalidOperationException("cause");
        AppFailure failure = new AppFailure("failed", cause);
        Assert.IsAssignableFrom<AppException>(failure);
        Assert.Equal("failed", failure.Message);
        Assert.Same(cause, failure.InnerException);
        ErrorSpecific specific = new ErrorSpecific("specific", cause);
        Assert.IsAssignableFrom<ErrorDetail>(specific);
        Assert.IsAssignableFrom<ErrorBase>(specific);
        Assert.Same(cause, specific.InnerException);
#pragma warning disable 618
        Assert.IsAssignableFrom<ErrorBase>(new RetiredException("old"));
#pragma warning restore 618
    }

    [Fact]
    public void AssemblyAttributeGivesTextNumberAndFlagInOrder()
    {
        BrateNixUpdateable attribute = (BrateNixUpdateable)Attribute.GetCustomAttribute(Assembly.GetExecutingAssembly(), typeof(BrateNixUpdateable));
        Assert.Equal("text", attribute.A);
        Assert.Equal(7, attribute.C);
        Assert.True(attribute.B);
        AttributeUsageAttribute usage = (AttributeUsageAttribute)Attribute.GetCustomAttribute(typeof(BrateNixUpdateable), typeof(AttributeUsageAttribute));
        Assert.Equal(AttributeTargets.Assembly, usage.ValidOn);
        Assert.False(usage.AllowMultiple);
    }
}
