// Stand-in for the CAD host's message library isimsg10 (not the host itself): isiMsg returns
// a static UTF-16 text for each message id the wrapper asks for.
#include <cstdint>
#include <map>
#include <string>

extern "C" __attribute__((visibility("default"))) const uint16_t *isiMsg(uint32_t id) {
    static std::map<uint32_t, std::u16string> texts = {
        {214, u"The host's file access library reported an error."},
        {215, u"The host reported an error."},
        {216, u"The array {0} is smaller than its count."},
        {222, u"Could not start a conversation with the host."},
        {223, u"Timed out starting a conversation with the host."},
    };
    static std::u16string unknown = u"Unknown message.";
    auto it = texts.find(id);
    return (const uint16_t *)(it == texts.end() ? unknown : it->second).c_str();
}
