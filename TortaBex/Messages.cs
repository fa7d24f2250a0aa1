namespace TortaBex
{
    /// <summary>
    /// Progress ids that GeneratorCustom raises while it writes a word list: 1-2 saving data,
    /// 3-4 saving the list, 5-6 checking the word list.
    /// </summary>
    public class Messages
    {
        public const int INIT_BINARY_SERIAIL = 1;
        public const int ENDED_BINARY_SERIAIL = 2;
        public const int PREPARE_DESERIALIZED = 3;
        public const int DESERIALIZED = 4;
        public const int INIT_DICT_HISTORY = 5;
    }
}
