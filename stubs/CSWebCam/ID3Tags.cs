// Stand-in for the camera library that the examples call: the tags written into a capture file.
namespace CSMediaProperties
{
    public class ID3Tags
    {
        public string Title { get; set; }
        public string Comment { get; set; }
        public string Album { get; set; }
        public string Artist { get; set; }
        public string Date { get; set; }
    }
}
