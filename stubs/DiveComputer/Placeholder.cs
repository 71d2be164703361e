// Stand-in for the dive computer hardware: see README, "Stand-ins".
namespace DiveComputer
{
}
