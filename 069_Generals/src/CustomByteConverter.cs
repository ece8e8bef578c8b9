namespace Generals
{
    /// <summary>
    /// Converts 8-bit G.711 A-law samples to signed 16-bit linear values through a 256-entry table.
    /// </summary>
    public class CustomByteConverter
    {
        public readonly short[] Alaw2Linear = new short[256];

        public CustomByteConverter()
        {
            for (int i = 0; i < 256; i++)
            {
                int a = i ^ 0x55;
                int segment = (a & 0x70) >> 4;
                int value = ((a & 0x0F) << 4) + (segment == 0 ? 8 : 0x108);
                if (segment > 1)
                    value <<= segment - 1;
                Alaw2Linear[i] = (short)((a & 0x80) != 0 ? value : -value);
            }
        }
    }
}
