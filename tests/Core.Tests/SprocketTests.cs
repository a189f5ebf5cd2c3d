/*
 * Checks Sprocket's chain-derived properties: the double-pitch flag, the plate depth in the chosen
 * unit, and the total width across strands.
 */
using GearTeq;
using Xunit;

public class SprocketTests
{
    [Fact]
    public void DoublePitchIsTheSixAnsiChainsOnly()
    {
        Assert.True(new Sprocket { Chain_Number = ChainNumber.ANSI_2040_C2040_Double_Pitch_Chain }.bSprocketDoublePitch);
        Assert.False(new Sprocket { Chain_Number = ChainNumber.DIN_08B_1_8187_1 }.bSprocketDoublePitch);
    }

    [Fact]
    public void PlateDepthFollowsTheUnitAndIsZeroOffTheDinChains()
    {
        var sprocket = new Sprocket { Chain_Number = ChainNumber.DIN_08B_1_8187_1 };
        // With no unit set, the depth comes back in inches: 11.8 mm / 25.4.
        Assert.Equal(11.8 / 25.4, sprocket.dblPlateDepthG, 9);
        sprocket.Unit = LengthUnit.Millimeter;
        Assert.Equal(11.8, sprocket.dblPlateDepthG, 9);
        sprocket.Chain_Number = ChainNumber.ANSI_2060_C2060_Double_Pitch_Chain;
        // Off the DIN chains the depth is exactly zero.
        Assert.Equal(0, sprocket.dblPlateDepthG);
    }

    [Fact]
    public void TotalWidthAddsTheStrandSpacingOfTheChainInItsUnit()
    {
        var sprocket = new Sprocket
        {
            Chain_Number = ChainNumber.DIN_16B_1_8187_1,
            Unit = LengthUnit.Millimeter,
            intNumberOfStrands = 3,
            dblSprocketWidth = 15
        };
        // Three strands add two spacings: 15 + 2 × 31.88 = 78.76 mm.
        Assert.Equal(78.76, sprocket.dblSprocketWidthTotal, 9);
        sprocket.Chain_Number = ChainNumber.ANSI_2040_C2040_Double_Pitch_Chain;
        sprocket.Unit = LengthUnit.Inch;
        sprocket.dblSprocketWidth = 0.3;
        Assert.Equal(0.566 * 2 + 0.3, sprocket.dblSprocketWidthTotal, 9);
        sprocket.Chain_Number = ChainNumber.DIN_084_8187_1;
        // For this chain the total is the width alone, so no spacing is added.
        Assert.Equal(0.3, sprocket.dblSprocketWidthTotal, 9);
    }
}
